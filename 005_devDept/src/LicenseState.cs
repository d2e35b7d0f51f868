/*
 * Implements a license limit that checks a list of update-page URIs, with an optional trial mode
 * that lets validation pass offline until a stored expiry time. Setters refuse changes once
 * read-only and raise change notifications; ReadXml and WriteXml map the fields to attributes and
 * UpdatePageUri child elements. ValidateCore records itself in the context's state table, picks
 * either an online check or the trial shortcut, and maps the outcome to Valid or Invalid.
 * CheckLicenseUpdates tries the URIs in order and records a status keyword from the static
 * three-entry list.
 */
using DeployLX.Licensing.v5;
using System;
using System.Collections.Generic;
using System.Threading;
using System.Xml;

internal sealed class LicenseState : ILicenseRequest, IRetryPolicy
{
    private readonly UriCollection _upgradeSources;
    private int _upOwner;
    private int _upMajorVersion;
    private bool _trialActive;
    /// <summary>
    /// Status keywords shared by all instances: index 0 marks a successful check, index 1 is set
    /// while validating and after protocol failures, and index 2 follows other failures and is the
    /// default status.
    /// </summary>
    static private readonly List<string> _winKeywords = new List<string>();
    private string _trialType;
    private DateTime _trialDaysExpire = DateTime.MinValue;
    private int _trialStartHours = 24;
    private string _status;

    public LicenseState()
    {
        _upgradeSources = new UriCollection();
        // Any change to the URI collection is forwarded as an environment change through
        // _dataFormatterModelChanged.
        _upgradeSources.Changed += new ChangeHandler(_dataFormatterModelChanged);
    }

    static LicenseState()
    {
        _winKeywords.Add("NodeLock_Upgrade");
        _winKeywords.Add("NodeLock_Upgrade_Rehosting");
        _winKeywords.Add("Invalid_Upgrade_Rehosting");
    }

    public int GetTrialDays() { return _upMajorVersion; }

    /// <summary>
    /// Each setter calls CheckReadOnly first and raises OnChanged only when the value differs; this
    /// pair reads and writes the field saved as the MajorVersion attribute.
    /// </summary>
    public void SetTrialDays(int value) { CheckReadOnly(); if (_upMajorVersion != value) { _upMajorVersion = value; OnChanged("BuildNumber"); } }

    public DateTime GetLastValidated() { return _trialDaysExpire; }

    public void SetLastValidated(DateTime value) { CheckReadOnly(); if (_trialDaysExpire != value) { _trialDaysExpire = value; OnChanged("TrialDaysExpire"); } }

    public int GetCacheHours() { return _trialStartHours; }

    public void SetCacheHours(int value) { CheckReadOnly(); if (_trialStartHours != value) { _trialStartHours = value; OnChanged("TrialStartHours"); } }

    public override string ElementName => ReportHelper.FormatMessage("LicenseLimitUpgradeWinElement", new object[0]);

    public override IList<string> KeywordCollection => _winKeywords;

    public override string EnvironmentStatus => _status ?? _winKeywords[2];

    public bool GetIsActivated() { return _trialActive; }

    public void SetIsActivated(bool value) { CheckReadOnly(); if (_trialActive != value) { _trialActive = value; OnChanged("TrialActive"); } }

    public override string Type => "UpgradeProtectionWin";

    public int Owner { get => _upOwner; set { CheckReadOnly(); if (_upOwner != value) { _upOwner = value; OnChanged("Owner"); } } }

    public UriCollection UpgradeSources => _upgradeSources;

    public string GetActivationKey() { return _trialType; }

    public void SetActivationKey(string value) { CheckReadOnly(); if (_trialType != value) { _trialType = value; OnChanged("TrialType"); } }

    protected internal override void MakeReadOnly()
    {
        base.MakeReadOnly();
        _upgradeSources.MakeReadOnly();
    }

    public ValidationResult Validate(SecureLicenseContext Context, bool ShowErrorWindow)
    {
        return CheckLicenseUpdates(Context, ShowErrorWindow, null);
    }

    public ValidationWorker ValidateAsync(SecureLicenseContext Context, bool ShowErrorWindow, EventHandler Callback)
    {
        return new ValidationWorker(new Validator(CheckLicenseUpdates), Context, ShowErrorWindow, null, Callback);
    }

    /// <summary>
    /// Activation succeeds only in trial mode with a non-null key: it stores the key and sets the
    /// expiry to now plus the trial hours, so 10:00 UTC with the default 24 hours gives 10:00 the
    /// next day.
    /// </summary>
    public bool Activate(string Number, TimeProvider TimeProvider)
    {
        CheckReadOnly();
        if (!_trialActive || Number == null)
            return false;
        var now = (TimeProvider == null) ? DateTime.UtcNow : TimeProvider.Now;
        SetLastValidated(now.AddHours(_trialStartHours));
        SetActivationKey(Number);
        return true;
    }

    public bool Activate(string Number)
    {
        return Activate(Number, (TimeProvider)null);
    }

    protected internal override ValidationResult ValidateCore(SecureLicenseContext Context)
    {
        var checkOnline = true;
        var result = false;

        // The state-table entry keyed by the full type name guards against re-entry in one
        // context: a later call that finds the entry and a known status answers from that status
        // without contacting any server.
        if (Context.GetStateTable()[GetType().FullName + "_UnhandledExceptions"] != null && _status != null)
        {
            if (_status == _winKeywords[0] || _state.HasKeyword(_status))
                return ValidationResult.Valid;
            return ValidationResult.Invalid;
        }
        Context.GetStateTable()[GetType().FullName + "_UnhandledExceptions"] = this;
        // The in-progress keyword is set before any check, so a nested call reaching the guard
        // above finds a non-null status.
        _status = _winKeywords[1];

        // Without trial mode an online check decides, but an Invalid result still becomes Valid
        // when _state holds the current status keyword.
        if (!_trialActive)
        {
            var Res = CheckLicenseUpdates(Context);
            if (Res == ValidationResult.Invalid && _state.HasKeyword(_status)) return ValidationResult.Valid;
            return Res;
        }

        // Trial shortcut: a key equal to TimeProvider.LeapTrialType (case-sensitive) with an
        // expiry later than the context's expiry date passes without going online and records the
        // success keyword.
        if (_trialType != null && _trialDaysExpire > Context.GetExpiryDate() && string.Compare(_trialType, TimeProvider.LeapTrialType, false) == 0)
        {
            checkOnline = false;
            result = true;
            _status = _winKeywords[0];
        }

        if (checkOnline)
        {
            var Res = CheckLicenseUpdates(Context);
            // Retry is returned unchanged instead of being mapped to Invalid.
            if (Res == ValidationResult.Retry) return Res;
            result = Res == ValidationResult.Valid;
        }
        else
        {
            // In the trial shortcut a background check starts when no tick value is stored or its
            // date is before today; the License.Values flag stops a second start while it is set.
            var ts = GetPersistentValue("LocalCounterTicks", null, PersistenceScope.SharedOrUser);
            if (ts == null || new DateTime((long)ts).Date < DateTime.Now.Date)
            {
                if (License.Values[GetType().FullName + "_ActivationAsyncBeginCheck"] == null)
                {
                    License.Values[GetType().FullName + "_ActivationAsyncBeginCheck"] = true;
                    ValidateAsync(Context, false, new EventHandler(_activationAsyncEndCheck));
                }
            }
        }

        // Either a successful check or a keyword held by _state makes the limit valid.
        if (result || _state.HasKeyword(_status)) return ValidationResult.Valid;
        return ValidationResult.Invalid;
    }

    protected override ValidationResult ValidateInternal(SecureLicenseContext Context)
    {
        var Result = ValidateCore(Context);
        if (Result != ValidationResult.Valid) return Result;
        return ValidationResult.Valid;
    }

    private ValidationResult CheckLicenseUpdates(SecureLicenseContext Context)
    {
        // Goes through Validate with error reporting on; success records the first keyword here,
        // because the URI loop itself records only failure keywords.
        var valRes = Validate(Context, true);
        if (valRes == ValidationResult.Retry) return valRes;
        if (valRes == ValidationResult.Valid) _status = _winKeywords[0];
        return valRes;
    }

    protected override bool ReadXml(XmlReader XmlReader)
    {
        if (!base.ReadXml(XmlReader)) return false;

        _upgradeSources.Clear();

        var str = XmlReader.GetAttribute("MajorVersion");
        _upMajorVersion = str != null ? CryptoHelper.ParseInt32(str) : 0;

        str = XmlReader.GetAttribute("Owner");
        _upOwner = str != null ? CryptoHelper.ParseInt32(str) : 0;

        _trialActive = XmlReader.GetAttribute("Trial") == "True";
        // Trial attributes are read only when Trial is exactly "True"; otherwise the trial hours,
        // expiry and type keep their current values.
        if (_trialActive)
        {
            str = XmlReader.GetAttribute("TrialStartHours");
            _trialStartHours = str != null ? CryptoHelper.ParseInt32(str) : 24;

            str = XmlReader.GetAttribute("TrialDaysExpire");
            _trialDaysExpire = str != null ? CryptoHelper.ParseDateTime(str) : DateTime.MinValue;

            _trialType = XmlReader.GetAttribute("TrialType");
        }

        if (XmlReader.IsEmptyElement)
        {
            XmlReader.Read();
            return true;
        }

        // Collection errors stay off while URIs from the file are added and are switched back on
        // after the loop.
        _upgradeSources.RaiseErrors = false;

        XmlReader.Read();
        while (!XmlReader.EOF)
        {
            if (XmlReader.IsStartElement())
            {
                switch (XmlReader.Name)
                {
                    case "UpdatePageUri":
                        str = XmlReader.GetAttribute("Address");
                        if (str == null) return false;
                        _upgradeSources.Add(str);
                        XmlReader.Read();
                        break;

                    case "LicenseLimit":
                        if (!ReadXmlReaderLicenseLimit(XmlReader)) return false;
                        break;

                    default:
                        XmlReader.Skip();
                        break;
                }
            }
            else
            {
                // The first node that is not a start element, normally this element's end tag, is
                // consumed and ends the loop.
                XmlReader.Read();
                break;
            }
        }

        _upgradeSources.RaiseErrors = true;

        return true;
    }

    protected override bool WriteXml(XmlWriter XmlWriter, SaveFormat SaveFormat)
    {
        base.WriteXml(XmlWriter, SaveFormat);

        // Values equal to the defaults ReadXml assumes (version 0, 24 trial hours, minimum expiry,
        // owner not above 0, no type) are omitted and come back from those defaults on load.
        if (_upMajorVersion != 0)
            XmlWriter.WriteAttributeString("MajorVersion", _upMajorVersion.ToString());

        if (_trialActive)
        {
            XmlWriter.WriteAttributeString("Trial", "True");

            if (_trialStartHours != 24)
                XmlWriter.WriteAttributeString("TrialStartHours", _trialStartHours.ToString());

            if (_trialType != null)
                XmlWriter.WriteAttributeString("TrialType", _trialType);

            if (_trialDaysExpire != DateTime.MinValue)
                XmlWriter.WriteAttributeString("TrialDaysExpire", CryptoHelper.FormatDateTime(_trialDaysExpire));
        }

        if (_upOwner > 0)
            XmlWriter.WriteAttributeString("Owner", _upOwner.ToString());

        foreach (string element in _upgradeSources)
        {
            XmlWriter.WriteStartElement("UpdatePageUri");
            XmlWriter.WriteAttributeString("Address", element);
            XmlWriter.WriteEndElement();
        }

        return true;
    }

    private void _dataFormatterModelChanged(object Sender, ChangeEventArgs e)
    {
        OnEnvironmentChanged(Sender, "Raw.MachineName", e);
    }

    private void _activationAsyncEndCheck(object Sender, EventArgs e)
    {
        // Stores the completion time, which ValidateCore compares by calendar date before starting
        // another background check.
        SetPersistentValue("LocalCounterTicks", DateTime.Now.Ticks);
    }

    private ValidationResult CheckLicenseUpdates(SecureLicenseContext Context, bool ForwardErrors, object[] Values)
    {
        var asyncRes = new ValidationRecord("CheckLicenseUpdates", this, null, ErrorSeverity.Normal, new object[0]);

        // With no sources the check fails at once with a low-severity error.
        if (_upgradeSources.Count == 0)
        {
            asyncRes.Errors.Add("EmptyUpgradeSources", this, null, ErrorSeverity.Low, new object[0]);
            return ValidationResult.Invalid;
        }

        try
        {
            bool isProtocolException = false;
            LicenseException error;
            LicenseState wLimit;

            // For each URL try to get the update
            foreach (string uri in _upgradeSources)
            {
                // URIs are tried in order; the first reply that has a value ends the method, and
                // only failed calls move on to the next URI.
                var updateResult = Context.CallServer("netSoap", uri, this, null, null, false);

                if (updateResult.HasValue)
                {
                    // An invalid token returns Retry; a reply without validation data counts as
                    // success.
                    if (updateResult.InvalidToken)
                        return ValidationResult.Retry;

                    if (updateResult.Validation == null)
                        return ValidationResult.Valid;

                    // When the reply holds a limit of this type with the same Id, its trial expiry
                    // and type are copied under the provider lock, dynamic properties are merged
                    // and the license is validated again; any outcome other than Succeeded is
                    // reported through ReportValidation.
                    if ((wLimit = updateResult.Validation.Limit.GetKeywordedLimit(Id) as LicenseState) != null)
                    {
                        lock (SecureLicenseProvider.ProviderLock)
                        {
                            _trialDaysExpire = wLimit._trialDaysExpire;
                            _trialType = wLimit._trialType;
                            License.MergeDynamicProperties(updateResult.Validation.DynamicProperties);
                            if (Context.ValidateLicense(License) != ActivationOutcome.Succeeded)
                                return Context.ReportValidation(updateResult.Validation.ExpireTime, updateResult.Validation.ExpireReaction);
                        }
                        return ValidationResult.Valid;
                    }
                    return Context.ReportValidation(updateResult.Validation.ExpireTime, updateResult.Validation.ExpireReaction);
                }

                var local = false;
                var exception = false;
                error = updateResult.Exception as LicenseException;

                // A LicenseException keyed "InternetError" or a WebException inner exception
                // counts as a local network failure; a SOAP inner exception, or a LicenseException
                // with no inner exception, counts as a protocol failure unless it was also local.
                if (updateResult.Exception != null)
                {
                    if (error != null && error.GetMessageKey() == "InternetError")
                    {
                        local = true;
                    }
                    else
                    {
                        if (updateResult.Exception.InnerException is System.Net.WebException)
                            local = true;

                        if (updateResult.Exception.InnerException is System.Web.Services.Protocols.SoapException
                            || updateResult.Exception is LicenseException && updateResult.Exception.InnerException == null)
                            exception = true;
                    }
                }

                if (!local && exception)
                    isProtocolException = true;

                if (ForwardErrors)
                {
                    // Full exception detail is recorded unless the error is a LicenseException and
                    // debug tools are not editable, in which case only its message key is kept.
                    if (error == null || Context.GetOptions().DebugToolsEditable)
                        asyncRes.Errors.Add("CheckUpdatesException", this, updateResult.Exception, ErrorSeverity.High, uri);
                    else
                        asyncRes.Errors.Add(error.GetMessageKey(), this, null, ErrorSeverity.High, uri);
                }
            }

            if (ForwardErrors)
                Context.LogValidationFailure(asyncRes);

            // After every URI has failed, the status becomes the second keyword if any URI gave a
            // protocol failure, otherwise the third.
            _status = isProtocolException ? _winKeywords[1] : _winKeywords[2];
            return ValidationResult.Invalid;
        }
        catch (ThreadAbortException e)
        {
            asyncRes.Errors.Add("CheckUpdatesAborted", this, e, ErrorSeverity.Low);
            return ValidationResult.Invalid;
        }
    }

    /// <exclude/>
    public sealed class EmptyContext
    {
        /// <exclude/>
        public EmptyContext() { }
    }
}
