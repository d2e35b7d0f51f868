/*
 * Defines an abstract license limit that keeps a counter, checks new counter values against cached
 * bounds, and can revalidate the counter by calling each configured server URI. Property setters
 * take Lock() first and raise OnPropertyChanged only when the value actually changes. The fields
 * min, sum and baseline cache Value, Minimum and Baseline. A value of -1 means not yet loaded, so
 * those getters read the setting store on first use, and code that invalidates them sets the field
 * back to -1. IsValid sends every limit's Value and Baseline to a server and passes the server's
 * counter through MtidValid, which accepts only a strictly larger value that is in range.
 */
using System;
using System.Xml;

using DeployLX.Licensing.v5;

internal abstract class ValidatedLimit : ILicensedLimit, ILimitCounter, ILimitHost, IRetryPolicy, IStateful {
	/// <summary>
	/// Backing flags: shared feeds Enabled together with global, global is Visible, unshared is
	/// Archived, user is IsHidden and required is NeedsRevalidation.
	/// </summary>
	private bool shared;
	private bool global;
	private readonly UriCollection providers;
	private bool required;
	/// <summary>
	/// hkoffset backs GracePeriod and hk backs Identifier.
	/// </summary>
	private int hkoffset;
	private bool unshared;
	private string hk;
	private CodeAlgorithm algorithm;
	private bool user;
	private string pubkey;
	/// <summary>
	/// Backs Step and defaults to 1; XML omits it when it is 1.
	/// </summary>
	private int offset = 1;
	/// <summary>
	/// Cached Minimum; -1 means not yet read.
	/// </summary>
	private int sum = -1;
	/// <summary>
	/// Raw counter as set through ILimitCounter.Value or restored from XML; 0 when the attribute is
	/// absent.
	/// </summary>
	private int max;
	/// <summary>
	/// Cached effective Value; -1 forces the next Value read to reload it from settings.
	/// </summary>
	private int min = -1;
	/// <summary>
	/// Cached Baseline for client contexts; -1 means not yet read.
	/// </summary>
	private int baseline = -1;
	public abstract string ProductCode(SecureLicenseContext lic);

	protected ValidatedLimit() : base() {
		providers = new UriCollection();
		// Routes change notifications from the URI collection through OnEvent under a fixed name.
		providers.AddChangedHandler(new ChangeHandler(Providers_HandleEvent));
	}
	public static readonly string[] ValueNames = new string[] { StringTable.Get(-510152405), StringTable.Get(-510164328) };

	private void Providers_HandleEvent(object sender, ChangeEventArgs e) {
		OnEvent(sender, StringTable.Get(-510148927), e);
	}

	public bool Enabled {
		get {
			// True only when both flags are set; SetEnabled changes only shared, so Enabled stays
			// false while Visible is false.
			return shared && global;
		}
	}
	public void SetEnabled(bool value) {
		Lock();
		if (shared != value) {
			shared = value;
			OnPropertyChanged(StringTable.Get(-510164248));
		}
	}
	public bool Visible {
		get {
			return global;
		}
		set {
			Lock();
			if (global != value) {
				global = value;
				OnPropertyChanged(StringTable.Get(-510164286));
			}
		}
	}
	public int Step {
		get {
			return offset;
		}
		set {
			Lock();
			if (offset != value) {
				offset = value;
				OnPropertyChanged(StringTable.Get(-510164270));
			}
		}
	}
	public UriCollection Uris {
		get {
			return providers;
		}
	}
	public bool NeedsRevalidation {
		get {
			return required;
		}
		set {
			Lock();
			if (required != value) {
				required = value;
				OnPropertyChanged(StringTable.Get(-510164436));
			}
		}
	}
	public int GracePeriod {
		get {
			return hkoffset;
		}
		set {
			Lock();
			if (hkoffset != value) {
				hkoffset = value;
				OnPropertyChanged(StringTable.Get(-510149013));
			}
		}
	}
	public bool IsHidden {
		get {
			return user;
		}
		set {
			Lock();
			if (user != value) {
				user = value;
				OnPropertyChanged(StringTable.Get(-510164419));
			}
		}
	}
	public string PubKey {
		get {
			return pubkey;
		}
		set {
			Lock();
			if (pubkey != value) {
				pubkey = value;
				OnPropertyChanged(StringTable.Get(-510149037));
			}
		}
	}
	public CodeAlgorithm Algorithm {
		get {
			// The enum's default is reported as Advanced, matching how ReadXmlAttributes fills a
			// missing attribute and how WriteXmlAttributes skips both values.
			if (algorithm != default(CodeAlgorithm))
				return algorithm;
			return CodeAlgorithm.Advanced;
		}
		set {
			Lock();
			if (algorithm != value) {
				algorithm = value;
				OnPropertyChanged(StringTable.Get(-510149049));
			}
		}
	}
	public bool Archived {
		get {
			return unshared;
		}
		set {
			Lock();
			if (unshared != value) {
				unshared = value;
				OnPropertyChanged(StringTable.Get(-510164460));
			}
		}
	}
	public string Identifier {
		get {
			return hk;
		}
		set {
			Lock();
			if (hk != value) {
				// The name check runs only when the value changes, and before it is stored.
				ByteEncoder.ValidateName(value, true);
				hk = value;
				OnPropertyChanged(StringTable.Get(-510164383));
			}
		}
	}
	int ILimitCounter.Value {
		get {
			// With no license or a trial license, the raw max is returned without consulting
			// settings.
			if (License == null || License.IsTrial)
				return max;
			// Loads once per invalidation: the stored setting is used, with max as the fallback;
			// for example, max 5 and no stored value gives 5.
			if (this.min == -1) {
				SecureLicenseContext.LogStatic(StringTable.Get(-510164353), new object[0]);
				object readsetting = ReadSetting(StringTable.Get(-510161482), max, SettingLocation.SharedOrUser);
				if (readsetting == null) {
					this.min = max;
				}
				else {
					this.min = (int) readsetting;
				}
			}
			SecureLicenseContext.LogStatic(StringTable.Get(-510161536), new object[] { min, max });
			return min;
		}
		set {
			SecureLicenseContext.LogStatic(StringTable.Get(-510161415), new object[] { value });
			Lock();
			// Changing max resets the cache so the next read reloads it; setting the same value
			// only logs.
			if (max != value) {
				max = value;
				this.min = -1;
				OnPropertyChanged(StringTable.Get(-510161482));
			}
		}
	}
	int ILimitCounter.Maximum {
		get {
			// Fixed at int.MaxValue, so the upper-bound test in MtidValid cannot reject any int.
			return int.MaxValue;
		}
	}
	int ILimitCounter.Minimum {
		get {
			// Read from settings once with 0 as the default; a null result also gives 0.
			if (sum == -1) {
				object readsetting = ReadSetting(StringTable.Get(-510161630), 0, SettingLocation.SharedOrUser);
				if (readsetting != null) {
					sum = (int) readsetting;
				} else {
					sum = (0);
				}
			}
			return sum;
		}
	}
	int ILimitCounter.Baseline {
		get {
			return Baseline;
		}
	}
	protected virtual int Baseline {
		get {
			// Outside a client context the baseline is Maximum, that is int.MaxValue.
			if (!Guard.IsClient())
				return ((ILimitCounter) this).Maximum;
			if (baseline == -1) {
				// A client takes the server setting when present, otherwise falls back to Minimum,
				// and caches either one.
				object readsetting = ReadServerSetting(StringTable.Get(-510161605));
				if (readsetting != null) {
					baseline = (int) readsetting;
				} else {
					baseline = ((ILimitCounter) this).Minimum;
				}
			}
			return baseline;
		}
	}
	public virtual bool IsLimitValid(SecureLicenseContext lic, string mk) {
		int i;
		// The context validates the id and supplies the counter it finds; MtidValid then checks it
		// without release, so max stays unchanged.
		return lic.TryValidateLimit(mk, (ILimitCounter) this, out i) && MtidValid(i, false);
	}
	private bool MtidValid(int mtid, bool release) {
		// Non-client contexts accept any counter.
		if (!Guard.IsClient()) {
			SecureLicenseContext.LogStatic(StringTable.Get(-510161642), new object[0]);
			return true;
		}
		SecureLicenseContext.LogStatic(StringTable.Get(-510161546), new object[] { mtid, release });
		SecureLicenseContext.LogStatic(StringTable.Get(-510161741), new object[] { ((ILimitCounter) this).Value, ((ILimitCounter) this).Maximum });
		// The new counter must be strictly greater than the current Value: with Value 3, a counter
		// of 4 passes this test and 3 is rejected.
		if (mtid <= ((ILimitCounter) this).Value || mtid > ((ILimitCounter) this).Maximum)
			return false;
		SecureLicenseContext.LogStatic(StringTable.Get(-510161686), new object[0]);
		if (IsOutOfRange(mtid))
			return false;
		// On acceptance, the Minimum cache takes the current Baseline and the Value cache takes
		// the new counter.
		sum = Baseline;
		min = mtid;
		// Release also commits the counter to max and resets its local setting entry; otherwise
		// the new value is only published with the change notification.
		if (release) {
			max = mtid;
			OnPropertyChanged(StringTable.Get(-510161482));
			ResetLocal(StringTable.Get(-510161482), null);
		} else {
			OnPropertyChanged(StringTable.Get(-510161482), mtid);
		}
		OnPropertyChanged(StringTable.Get(-510161630), sum);
		SecureLicenseContext.LogStatic(StringTable.Get(-510161718), new object[0]);
		return true;
	}
	public virtual void ResetCount(SecureLicenseContext lic, int value) {
		// Returns without change unless the validator type may call it or the context is a client.
		if (!Guard.IsCallable(typeof(EssentialValidator)) && !Guard.IsClient())
			return;
		// Clearing both caches makes the next Value and Minimum reads reload from settings.
		sum = -1;
		min = -1;
		// -1 resets both stored entries; any other value is published as the new Value, and only
		// the Minimum entry is reset.
		if (value == -1) {
			ResetLocal(StringTable.Get(-510161482), null);
			ResetLocal(StringTable.Get(-510161630), null);
			return;
		}
		OnPropertyChanged(StringTable.Get(-510161482), value);
		ResetLocal(StringTable.Get(-510161630), null);
	}
	public virtual bool IncrementValue(SecureLicenseContext lic, string mk, int count) {
		Guard.NotNull(mk, StringTable.Get(-510161874));
		if (!Guard.IsEnabled())
			return false;
		if (!global || !shared)
			return false;
		int i;
		byte[] tag;
		if (!lic.TryReadSerial(mk, License.SerialNumber, out i, out tag))
			return false;
		// count is a byte offset into tag, so tag needs count + 4 bytes. The mask keeps the low 27
		// bits, so the counter is never negative.
		int num = BitConverter.ToInt32(tag, count) & 134217727;
		// The read counter becomes the cached Value and the Minimum cache restarts at 0; both are
		// published.
		min = num;
		sum = 0;
		OnPropertyChanged(StringTable.Get(-510161482), min);
		OnPropertyChanged(StringTable.Get(-510161630), sum);
		return true;
	}
	public ValidationResult IsValid(SecureLicenseContext lic, bool release) {
		return IsValid(lic, release, null);
	}
	private ValidationResult IsValid(SecureLicenseContext lic, bool release, object[] parameters) {
		ServerResult svr;
		// Collects errors from every server attempt; it is logged only when release is true.
		ValidationRecord rekt = new ValidationRecord(StringTable.Get(-510161859), this, null, ErrorSeverity.Normal, new object[0]);
		ILimitCounter man;
		PropertyBag strb;
		try {
			// With no URI configured, the result is Invalid with a low-severity error.
			if (Uris.Count == 0) {
				rekt.Errors.Add(StringTable.Get(-510156022), this, null, ErrorSeverity.Low, new object[0]);
			}
			else {
				foreach (string prov in Uris) {
					// Rebuilt for each URI: every limit of the license discloses itself and
					// contributes its Value and Baseline under keys built from its GroupId, the
					// same keys Increase reads.
					strb = new PropertyBag();
					Limit[] limits = License.Limits.GetAll();
					if (limits != null) {
						foreach (Limit lmt in limits) {
							man = (ILimitCounter) lmt;
							lmt.Disclose(lic);

							strb[lmt.GroupId + StringTable.Get(-510161890)] = man.Value.ToString();
							strb[lmt.GroupId + StringTable.Get(-510161815)] = man.Baseline.ToString();
						}
					}
					lic.LogMessage(StringTable.Get(-510161851), new object[0]);
					svr = lic.CallServer(StringTable.Get(-510152749), prov, this, null, strb, false);
					lic.LogMessage(StringTable.Get(-510160974), new object[] { svr.WasSuccessful(), svr.PermanentFailure() });
					if (svr.WasSuccessful()) {
						// A successful call that is also flagged as a permanent failure returns
						// Retry.
						if (svr.PermanentFailure()) {
							return ValidationResult.Retry;
						}
						ILimitCounter mg = svr.Lic.Limits.Get(GroupId) as ILimitCounter;
						// If the returned license has no limit for this GroupId, the whole
						// returned license is applied and its result is returned.
						if (mg == null) {
							return lic.ApplyLicenseFile(svr.Lic.LicenseFile, svr.Lic.LicenseKey);
						}
						lic.LogMessage(StringTable.Get(-510160997), new object[0]);
						// Under the provider lock, the returned license is disabled and its
						// counter goes through MtidValid with release; only if accepted is its
						// Lasttime copied and Valid returned.
						lock (SecureLicenseProvider.ProviderLock) {
							svr.Lic.SetDisabled(true);
							if (MtidValid(mg.Value, true)) {
								lic.LogMessage(StringTable.Get(-510160910), new object[0]);
								License.Lasttime = mg.License.Lasttime;
								return ValidationResult.Valid;
							}
						}
						// A rejected counter falls through to error recording and the next URI.
						lic.LogMessage(StringTable.Get(-510160945), new object[0]);
					}
					if (svr.Error() != null) {
						LicenseException er = svr.Error() as LicenseException;
						// A LicenseException supplies its own message key, while any other error
						// uses a generic key; both carry the URI.
						if (er == null) {
							rekt.Errors.Add(StringTable.Get(-510156101), this, svr.Error(), ErrorSeverity.High, new object[] { prov });
						}
						else {
							rekt.Errors.Add(er.GetMessageKey(), this, svr.Error(), ErrorSeverity.High, new object[] { prov });
						}
					}
				}
			}
		} catch (System.Threading.ThreadAbortException ex) {
			rekt.Errors.Add(StringTable.Get(-510156135), this, ex, ErrorSeverity.Low, new object[0]);
		}
		if (release) {
			lic.LogValidationFailure(rekt);
		}
		// Reached when no server accepted the counter.
		return ValidationResult.Invalid;
	}
	public ValidationWorker BeginValidation(SecureLicenseContext lic, bool release, EventHandler onValidationReason) {
		return new ValidationWorker(new Validator(IsValid), lic, release, null, onValidationReason);
	}
	public virtual void Increase(PropertyBag restrictions, int increment) {
		Lock();
		int oldmax = max;
		int oldsum = 0;
		// When the bag lacks these keys, the old max defaults to the current max and the old sum
		// to 0; int.Parse throws on non-numeric text.
		if (restrictions[GroupId + StringTable.Get(-510161890)] != null) {
			oldmax = int.Parse(restrictions[GroupId + StringTable.Get(-510161890)]);
		}
		if (restrictions[GroupId + StringTable.Get(-510161815)] != null) {
			oldsum = int.Parse(restrictions[GroupId + StringTable.Get(-510161815)]);
		}
		// -1 means a step down by Step.
		if (increment == -1)
			increment = -offset;
		SecureLicenseContext.LogStatic(StringTable.Get(-510161089), new object[] { oldmax, oldsum, increment });
		// Larger decrements rebase on the old sum: an old sum of 10 and an increment of -3 give
		// max 13. Otherwise the old max is adjusted: an old max of 10 and an increment of -1 give
		// 9.
		if (increment < -(1) && oldsum > 0) {
			max = oldsum + -increment;
		} else {
			max = oldmax + increment;
		}
	}
	protected virtual bool IsOutOfRange(int value) {
		int oldValue = Baseline;
		SecureLicenseContext.LogStatic(StringTable.Get(-510161081), new object[] { value });
		SecureLicenseContext.LogStatic(StringTable.Get(-510161238), new object[] { oldValue, ((ILimitCounter) this).Minimum });
		// Out of range when Baseline exceeds the value or is below Minimum: with Baseline 10, a
		// value of 7 fails.
		return oldValue > value || oldValue < ((ILimitCounter) this).Minimum;
	}
	/// <summary>
	/// The out parameters shadow the fields: min receives Minimum, current receives Value and sum
	/// receives Baseline, each through its getter, so caches may load here.
	/// </summary>
	public virtual void Disclose(SecureLicenseContext lic, out int min, out int current, out int sum) {
		min = ((ILimitCounter) this).Minimum;
		current = ((ILimitCounter) this).Value;
		sum = Baseline;
	}
	protected override bool ReadXmlAttributes(XmlReader r) {
		// Flags are true only when the attribute equals one fixed string; a missing attribute
		// gives false.
		shared = r.GetAttribute(StringTable.Get(-510161251)) == StringTable.Get(-510155784);
		global = r.GetAttribute(StringTable.Get(-510161161)) == StringTable.Get(-510155784);
		required = r.GetAttribute(StringTable.Get(-510161209)) == StringTable.Get(-510155784);
		string s;
		s = r.GetAttribute(StringTable.Get(-510153522));
		if (s != null) {
			hkoffset = CryptoHelper.ParseInt32(s);
		} else {
			hkoffset = (0);
		}
		unshared = r.GetAttribute(StringTable.Get(-510161196)) == StringTable.Get(-510155784);
		hk = r.GetAttribute(StringTable.Get(-510161375));
		user = r.GetAttribute(StringTable.Get(-510161345)) == StringTable.Get(-510155784);
		pubkey = r.GetAttribute(StringTable.Get(-510153686));
		s = r.GetAttribute(StringTable.Get(-510161386));
		// Numeric attributes fall back to 0 for max, 1 for Step and Advanced for the algorithm.
		// The caches min, sum and baseline are left as they are.
		if (s != null) {
			max = CryptoHelper.ParseInt32(s);
		} else {
			max = 0;
		}
		s = r.GetAttribute(StringTable.Get(-510161312));
		if (s != null) {
			offset = CryptoHelper.ParseInt32(s);
		} else {
			offset = 1;
		}
		s = r.GetAttribute(StringTable.Get(-510161286));
		if (s != null) {
			algorithm = (CodeAlgorithm) CryptoHelper.ParseInt32(s);
		} else {
			algorithm = CodeAlgorithm.Advanced;
		}
		return base.ReadXmlAttributes(r);
	}
	protected override bool WriteXmlAttributes(XmlWriter r, SaveFormat c) {
		// Each attribute is written only when it differs from the reader's default, so a round
		// trip restores it. A GracePeriod of 0 or less is not written and reads back as 0.
		if (max != 0)
			r.WriteAttributeString(StringTable.Get(-510161386), max.ToString());
		if (shared)
			r.WriteAttributeString(StringTable.Get(-510161251), StringTable.Get(-510155784));
		if (global)
			r.WriteAttributeString(StringTable.Get(-510161161), StringTable.Get(-510155784));
		if (unshared)
			r.WriteAttributeString(StringTable.Get(-510161196), StringTable.Get(-510155784));
		if (required)
			r.WriteAttributeString(StringTable.Get(-510161209), StringTable.Get(-510155784));
		if (hkoffset > 0)
			r.WriteAttributeString(StringTable.Get(-510153522), hkoffset.ToString());
		if (offset != 1)
			r.WriteAttributeString(StringTable.Get(-510161312), offset.ToString());
		if (user)
			r.WriteAttributeString(StringTable.Get(-510161345), StringTable.Get(-510155784));
		if (pubkey != null)
			r.WriteAttributeString(StringTable.Get(-510153686), pubkey);
		if (algorithm != default(CodeAlgorithm) && algorithm != CodeAlgorithm.Advanced)
			r.WriteAttributeString(StringTable.Get(-510161286), ((int) algorithm).ToString());
		if (hk != null)
			r.WriteAttributeString(StringTable.Get(-510161375), hk);
		return base.WriteXmlAttributes(r, c);
	}
	protected override ThemedFormBase ResolveChildren(string id, SecureLicenseContext lic) {
		// Ids are mapped here only when no component is registered under them; otherwise, and for
		// unknown ids, the base class decides.
		if (Components[id] == null) {
			// Two ids, one of them used by ValidateWithRetry, show a progress page for this limit.
			// One id shows a dialog over the limits from GetLimits(true). The rest, including
			// null, show a dialog for this limit alone.
			if (id == StringTable.Get(-510161322) || id == StringTable.Get(-510162523))
				return new ValidationProgressPage(new Limit[] {this});
			if (id == StringTable.Get(-510162510))
				return new LicenseDialog(true, License.Limits.GetLimits(true));
			if (id == StringTable.Get(-510152749) || id == StringTable.Get(-510155813) || id == null)
				return new LicenseDialog(true, new Limit[] {this});
		}
		return base.ResolveChildren(id, lic);
	}
	protected void ValidateEntries(SecureLicenseContext lic) {
		// Does nothing without options or old limit ids, or while the limit is not Enabled.
		if (lic == null || lic.GetOptions() == null)
			return;
		if (lic.GetOptions().OldLimitIds == null)
			return;
		if (!Enabled)
			return;
		foreach (string limitId in lic.GetOptions().OldLimitIds) {
			// Results are ignored; each call matters for its side effects, since an accepted
			// counter updates the caches.
			IsLimitValid(lic, limitId);
		}
	}
	protected ValidationResult ValidateWithRetry(SecureLicenseContext lic) {
		// The revalidation step runs at most once per state table, because the flag under this Id
		// is set before the step starts.
		if (required && lic.GetStateTable()[Id + StringTable.Get(-510162558)] == null) {
			lic.GetStateTable()[Id + StringTable.Get(-510162558)] = true;
			// When IsStored holds and a UI and license form are available, the progress component
			// runs; outcomes other than Success or Retry fall through to the dialog step.
			if (IsStored(lic) && lic.CanShowUi() && lic.HasLicenseForm()) {
				switch (RunComponent(lic, StringTable.Get(-510162523))) {
				case ActionResult.Success:
					return ValidationResult.Valid;
				case ActionResult.Retry:
					return ValidationResult.Retry;
				}
			} else {
				// Otherwise the servers are asked directly, and any result other than the enum's
				// default is returned.
				ValidationResult retry = IsValid(lic, true);
				if (retry != default(ValidationResult))
					return retry;
			}
		}
		// The last step shows the dialog component; if it cannot run or does not succeed or retry,
		// the result is Invalid.
		if (IsStored(lic) && lic.CanShowUi()) {
			switch (RunComponent(lic, StringTable.Get(-510155813))) {
			case ActionResult.Success:
				return ValidationResult.Valid;
			case ActionResult.Retry:
				return ValidationResult.Retry;
			}
		}
		return ValidationResult.Invalid;
	}
	protected override bool IsAvailable(SecureLicenseContext lic) {
		// Requires both the hidden flag and Visible.
		return IsHidden && Visible;
	}
	public sealed class Marker {
		public Marker() {
		}
	}
}
