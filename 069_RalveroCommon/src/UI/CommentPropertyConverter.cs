using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Xml;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// Extends <see cref="PropertyDescriptor"/> to change the <see cref="Description"/>
    /// property.
    /// </summary>
    /// <seealso cref="CommentPropertyConverter"/>
    internal class CommentPropertyDescriptor : PropertyDescriptor
    {
        #region Constructors
        /// <summary>
        /// Creates a new instance of <see cref="CommentPropertyDescriptor"/> based on a
        /// given <see cref="PropertyDescriptor"/>.
        /// </summary>
        /// <param name="desc">
        /// The <see cref="PropertyDescriptor"/> to get the information from.
        /// </param>
        public CommentPropertyDescriptor(PropertyDescriptor desc) : base(desc)
        {
            oneProperty = desc;
        }
        #endregion

        #region Implementation
        /// <summary>
        /// Gets a short description of the property.
        /// </summary>
        /// <value>
        /// <para>
        /// A <see cref="String"/> that represents the description of the property.
        /// </para>
        /// </value>
        public override string Description
        {
            // The XML file is looked up next to the assembly that declares the property, so
            // Lib.dll is paired with Lib.xml in the same folder.
            get
            {
                //--Load
                string path = oneProperty.ComponentType.Assembly.Location;
                path = Path.ChangeExtension(path, "xml");
                ReadCommentXml(path);

                //--Get
                string key = "P:{0}.{1}".FormatStr(oneProperty.ComponentType.FullName, oneProperty.Name);
                if (!Comments.ContainsKey(path))
                {
                    // With no readable documentation file, or no entry for this property, the
                    // description from attributes is used.
                    return base.Description;
                }
                var commentCollection = Comments[path];
                if (!commentCollection.ContainsKey(key))
                {
                    return base.Description;
                }
                return commentCollection[key];
            }
        }

        /// <summary>
        /// Shared cache keyed by XML file path, holding member id to summary text, so each file is
        /// parsed once per process.
        /// </summary>
        private static readonly Dictionary<string, Dictionary<string, string>> Comments;
        static CommentPropertyDescriptor()
        {
            Comments = new Dictionary<string, Dictionary<string, string>>();
        }

        private void ReadCommentXml(string path)
        {
            // Only files that were read are cached. A missing file is checked again on every
            // Description call.
            if (Comments.ContainsKey(path))
            {
                return;
            }
            string path2 = path;
            if (!File.Exists(path2))
            {
                path2 = @"D:\VSS\共通ソース\CS\Setup\" + Path.GetFileName(path);
                if (!File.Exists(path2))
                {
                    return;
                }
            }

            //--Read
            XmlDocument doc = new XmlDocument();
            // Without a resolver, the document does not fetch external DTDs or entities while
            // loading.
            doc.XmlResolver = null;
            doc.Load(path2);
            var nodes = doc.SelectNodes(@"/doc/members/member");
            if (nodes == null)
            {
                return;
            }
            Dictionary<string, string> comments = new Dictionary<string, string>();
            foreach (XmlNode node in nodes)
            {
                // A member that fails to read is skipped, so one bad node does not stop the rest
                // of the file.
                Skin.ExceptionIgnore(() =>
                {
                    //--Read
                    var name = node.Attributes["name"].Value;
                    var summaryNode = node["summary"];
                    var comment = summaryNode?.InnerText.ReplaceCRLF("\n") ?? "";
                    // Each summary line is trimmed so the indentation from source comments does
                    // not appear in the property grid.
                    var s = new List<string>(comment.Split('\n'));
                    for (int i = 0; i < s.Count; i++)
                    {
                        s[i] = s[i].Trim();
                    }
                    s.RemoveAll(x => x.Length == 0);
                    comment = s.JoinStr("\n");
                    // A later entry with the same name replaces an earlier one instead of
                    // throwing.
                    comments[name] = comment;
                });
            }
            Comments.Add(path, comments);
        }

        public override bool CanResetValue(object component)
        {
            return oneProperty.CanResetValue(component);
        }

        public override Type ComponentType
        {
            get { return oneProperty.ComponentType; }
        }

        public override object GetValue(object component)
        {
            return oneProperty.GetValue(component);
        }


        PropertyDescriptor oneProperty;

        public override string Category
        {
            get
            {
                return oneProperty.Category;
            }
        }

        public override bool IsReadOnly
        {
            get { return oneProperty.IsReadOnly; }
        }

        public override void ResetValue(object component)
        {
            oneProperty.ResetValue(component);
        }

        public override bool ShouldSerializeValue(object component)
        {
            return oneProperty.ShouldSerializeValue(component);
        }

        public override void SetValue(object component, object value)
        {
            oneProperty.SetValue(component, value);
        }

        public override Type PropertyType
        {
            get { return oneProperty.PropertyType; }
        }

        public override string DisplayName
        {
            get
            {
                return oneProperty.DisplayName;
            }
        }

        #endregion
    }

    /// <summary>
    /// Extends <see cref="ExpandableObjectConverter"/> so that the properties it
    /// returns take their descriptions from the XML documentation file of the
    /// component's assembly.
    /// </summary>
    /// <seealso cref="CommentPropertyDescriptor"/>
    public class CommentPropertyConverter : ExpandableObjectConverter
    {
        /// <summary>
        /// Returns the properties of the given instance, each wrapped in a
        /// <see cref="CommentPropertyDescriptor"/>.
        /// </summary>
        /// <param name="context">
        /// An <see cref="ITypeDescriptorContext" /> that provides a format context.
        /// </param>
        /// <param name="instance">
        /// The <see cref="Object" /> to get the properties for.
        /// </param>
        /// <param name="filters">
        /// An array of <see cref="Attribute" /> used as a filter.
        /// </param>
        /// <returns>
        /// The wrapped properties.
        /// </returns>
        public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object instance, Attribute[] filters)
        {
            // Every property is wrapped so that only Description changes. All other members
            // delegate to the original descriptor.
            PropertyDescriptorCollection collection = new PropertyDescriptorCollection(null);
            // The final true skips any custom type descriptor on the instance. This avoids
            // re-entering a converter that returns these same wrapped properties.
            foreach (PropertyDescriptor desc in TypeDescriptor.GetProperties(instance, filters, true))
            {
                collection.Add(new CommentPropertyDescriptor(desc));
            }
            return collection;
        }

        /// <summary>
        /// Returns whether this object supports properties, using the specified context.
        /// </summary>
        /// <param name="context">
        /// An <see cref="ITypeDescriptorContext" /> that provides a format context.
        /// </param>
        /// <returns>
        /// This method always returns <see langword="true" />.
        /// </returns>
        public override bool GetPropertiesSupported(ITypeDescriptorContext context)
        {
            return true;
        }
    }
}
