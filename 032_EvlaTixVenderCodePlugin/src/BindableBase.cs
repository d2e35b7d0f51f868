using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;

namespace EvlaTix.VenderCodePlugin
{
    /// <summary>
    /// A bindable row: raises PropertyChanged (so a BindingList and its grid see an edit) and keeps the
    /// error messages of each property.
    /// </summary>
    internal abstract class BindableBase : INotifyPropertyChanged
    {
        readonly Dictionary<string, List<string>> _errors = new Dictionary<string, List<string>>();

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>True while any property holds an error</summary>
        public bool HasErrors
        {
            get { lock (_errors) return _errors.Values.Any(x => x.Any()); }
        }

        /// <summary>The property's errors on one line each; empty when it has none</summary>
        public string GetError(string propertyName)
        {
            lock (_errors)
                return _errors.TryGetValue(propertyName, out var list) ? string.Join("\n", list) : string.Empty;
        }

        protected void RaisePropertyChanged([CallerMemberName] string propertyName = null)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }

        /// <summary>Replaces the property's errors (an empty list clears them)</summary>
        protected void SetErrors(List<string> errors, string propertyName)
        {
            lock (_errors) _errors[propertyName] = errors;
        }
    }
}
