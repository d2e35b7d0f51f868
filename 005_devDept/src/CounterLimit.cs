/*
 * Acts as a license limit that fails validation unless the base status check passes, can show a
 * prompt form, and logs why it failed. Four settings (product, trial flag, custom message, enabled
 * flag) share one setter pattern: gen() always runs first, and a value is stored and followed by a
 * keyed gen call only when it changed. The settings are saved as XML attributes, read back, and
 * shape the prompt text.
 */
using System;
using System.Windows.Forms;
using System.Xml;
using DeployLX.Licensing.v5;
using devDept.Eyeshot.Entities;

[Serializable]
internal sealed class CounterLimit : ILicensedLimit {
    /// <summary>
    /// Set after validation shows the prompt; from then on the show check reports false.
    /// </summary>
    private bool promptShown;

    private string product;

    private bool isTrial;

    private string customMessage;

    /// <summary>
    /// Defaults to true, but reading XML without the enabled attribute sets it to false, because
    /// the writer emits this flag only when it is true.
    /// </summary>
    private bool isEnabled = true;

    public CounterLimit() { }

    public string Product() => product;

    public void Product(string a) {
        gen();
        if (product != a) {
            ByteEncoder.dya(a, true);
            product = a;
            gen(StringTable.erk(-510157217));
        }
    }

    public bool IsTrial() => isTrial;

    public void IsTrial(bool a) {
        gen();
        if (isTrial != a) {
            isTrial = a;
            gen(StringTable.erk(-510158417));
        }
    }

    public string CustomMessage() => customMessage;

    public void CustomMessage(string a) {
        gen();
        if (customMessage != a) {
            customMessage = a;
            gen(StringTable.erk(-510158406));
        }
    }

    public bool IsEnabled() => isEnabled;

    public void IsEnabled(bool a) {
        gen();
        if (isEnabled != a) {
            isEnabled = a;
            gen(StringTable.erk(-510149090));
        }
    }

    public override string __n30706b489642c13cb34126d3() => ReportHelper.FormatMessage(StringTable.erk(-510158452));

    public override string __n31a8b77c6ac7ffc61fd95f0f() => StringTable.erk(-510158367);

    public override bool __n645477802c59b1cc5603b4f9() {
        if (isEnabled) return true;
        return base.__n645477802c59b1cc5603b4f9();
    }

    /// <summary>
    /// Defers to base validation when CheckStatus succeeds. Otherwise, if cyw allows and the
    /// context can show UI, it shows the form under the key the form factory handles, suppresses
    /// further showing and sets promptShown, then logs one low-severity failure and returns
    /// Invalid.
    /// </summary>
    public override ValidationResult __n6e8e1251d10a8d5db8a92378(SecureLicenseContext md) {
        if (CheckStatus(md)) {
            return base.__n6e8e1251d10a8d5db8a92378(md);
        }

        if (cyw(md)) {
            if (md.CanShowUi()) {
                __n4118cae082bffbab95c99d52(md, StringTable.erk(-510155813));
                md.SetSuppressShow(true);
                promptShown = true;
            }
        }

        // A custom message wins; without one, a product-less default is logged, or else a default
        // formatted with the product name.
        if (customMessage != null)
            md.LogValidationFailure(customMessage, this, ErrorSeverity.Low);
        else if (product == null)
            md.LogValidationFailure(StringTable.erk(-510158348), this, null, ErrorSeverity.Low);
        else
            md.LogValidationFailure(StringTable.erk(-510158400), this, null, ErrorSeverity.Low, product);

        return ValidationResult.Invalid;
    }

    /// <summary>
    /// Reports false once a prompt has been shown, and whenever the limit is disabled.
    /// </summary>
    protected override bool __n6240a4a7ec25dfd979211c95(SecureLicenseContext md) => isEnabled && !promptShown;

    protected override bool __ne094b8786fd56507b1a4e7a1(XmlReader reader) {
        // A flag reads true only when its attribute equals the marker value the writer emits; a
        // missing attribute reads false.
        isTrial = reader.GetAttribute(StringTable.erk(-510158373)) == StringTable.erk(-510155784);
        isEnabled = reader.GetAttribute(StringTable.erk(-510153391)) == StringTable.erk(-510155784);
        product = reader.GetAttribute(StringTable.erk(-510158538));
        customMessage = reader.GetAttribute(StringTable.erk(-510158586));
        // Own attributes are assigned before base parsing, so they stay set even when base parsing
        // fails and false is returned.
        if (!base.__ne094b8786fd56507b1a4e7a1(reader))
            return false;
        return gfa(reader);
    }

    protected override bool __ne094b8786fd56507b1a4e7a1(XmlWriter writer, SaveFormat settings) {
        Guard.fkc(writer, StringTable.erk(-510160686));
        if (product != null)
            writer.WriteAttributeString(StringTable.erk(-510158538), product);
        if (isTrial)
            writer.WriteAttributeString(StringTable.erk(-510158373), StringTable.erk(-510155784));
        if (isEnabled)
            writer.WriteAttributeString(StringTable.erk(-510153391), StringTable.erk(-510155784));
        if (customMessage != null)
            writer.WriteAttributeString(StringTable.erk(-510158586), customMessage);
        return base.__ne094b8786fd56507b1a4e7a1(writer, settings);
    }

    protected override ThemedFormBase __nb04bd12ad085f8f59217512b(string a, SecureLicenseContext b) {
        // Builds a form only for the key used in validation and only when the lookup returns null
        // for it; every other case goes to the base.
        if (__ndb19097ae6f06f62ac0baca6()[a] == null && a == StringTable.erk(-510155813)) {
            if (isTrial && product != null) {
                return new zd(CryptoHelper.foq(product, b).ToString(), null);
            }

            string text = customMessage;

            // An empty custom message counts as absent here, unlike validation logging, which only
            // checks for null.
            if (text == null || text.Length == 0) {
                if (product == null) {
                    text = ReportHelper.FormatMessage(StringTable.erk(-510158348));
                } else {
                    text = ReportHelper.FormatMessage(StringTable.erk(-510158400), product);
                }
            }

            return new zd(text, CryptoHelper.foq(product, b));
        }

        return base.__nb04bd12ad085f8f59217512b(a, b);
    }

    public sealed class Options { }

    public bool CheckStatus(SecureLicenseContext b) {
        ValidationOutcome outcome = base.__n499ed675a33ca8a3fd8c9257(b);
        return outcome != ValidationOutcome.fjy && outcome != ValidationOutcome.fka;
    }
}
