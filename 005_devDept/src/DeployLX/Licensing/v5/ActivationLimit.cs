/*
 * Decides whether the current machine is activated by matching its activation profiles, and
 * otherwise tries automatic server activation, shows an activation form, or lets child limits act
 * as a grace period. Profiles and server URLs live in change-tracked collections whose changes go
 * through OnChanged and revalidate the owning license. ValidateActivation and ValidateSilently
 * both go through TryActivateByProfile, which sets _validMachine and _activeProfile, and both move
 * _state through the three names in _stateList. HasLimitKey and GetLimitsForKey then choose which
 * child limits apply to that state. Deactivation runs in phases with optional calls to each
 * server, settings round-trip through WriteXml and ReadXml, and BuildTemplateValues fills the
 * strings for a web activation form.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using System.Xml;

namespace DeployLX.Licensing.v5
{
	/// <summary>
	/// Each Set method here calls EnsureChild first and raises OnChanged only when the new value
	/// differs from the stored one, so assigning the same value twice gives one change
	/// notification.
	/// </summary>
	[Serializable()]
	internal sealed class ActivationLimit : ILicensedLimit, IRetryPolicy
	{
		/// <summary>
		/// Computed once when the type initialises; SetUnlockEmailTemplate stores null when handed
		/// this exact text, so the default is never written to XML.
		/// </summary>
		public static readonly string DefaultUnlockEmailTemplate = ReportHelper.FormatMessage(StringTable.Get(-510152305), new object[0]);
		/// <summary>
		/// The first two keys are also entries 10 and 12 of SettingNames, whose values in
		/// BuildTemplateValues are the contact email and the first profile's creation stamp code.
		/// </summary>
		public static readonly string[] TemplateKeys = new string[] { StringTable.Get(-510152405), StringTable.Get(-510152442), StringTable.Get(-510152428) };
		/// <summary>
		/// 41 names, one per element of the array BuildTemplateValues returns, in the same order.
		/// Where a value there is a formatted message or a loaded theme template, it uses the same
		/// string-table key as the name at that index, so adding a value means adding a name at the
		/// same position.
		/// </summary>
		public static readonly string[] SettingNames = new string[]
		{
			StringTable.Get(-510152084), StringTable.Get(-510152066), StringTable.Get(-510152114), StringTable.Get(-510152103),
			StringTable.Get(-510149185), StringTable.Get(-510149232), StringTable.Get(-510149146), StringTable.Get(-510149122),
			StringTable.Get(-510151036), StringTable.Get(-510149167), StringTable.Get(-510152405), StringTable.Get(-510149333),
			StringTable.Get(-510152442), StringTable.Get(-510149372), StringTable.Get(-510149348), StringTable.Get(-510151138),
			StringTable.Get(-510149255), StringTable.Get(-510149294), StringTable.Get(-510149463), StringTable.Get(-510149481),
			StringTable.Get(-510149407), StringTable.Get(-510149382), StringTable.Get(-510149431), StringTable.Get(-510149597),
			StringTable.Get(-510149570), StringTable.Get(-510149613), StringTable.Get(-510149524), StringTable.Get(-510149512),
			StringTable.Get(-510149545), StringTable.Get(-510148690), StringTable.Get(-510148675), StringTable.Get(-510148716),
			StringTable.Get(-510148629), StringTable.Get(-510148662), StringTable.Get(-510148819), StringTable.Get(-510148857),
			StringTable.Get(-510148834), StringTable.Get(-510148753), StringTable.Get(-510148790), StringTable.Get(-510148953),
			StringTable.Get(-510148932)
		};
		/// <summary>
		/// The only state names this limit accepts; HasLimitKey and GetLimitsForKey throw for any
		/// other name. The second entry is the default state and the one whose limits are treated
		/// as the pre-activation counters.
		/// </summary>
		private static readonly List<string> _stateList = new List<string> { StringTable.Get(-510148979), StringTable.Get(-510148963), StringTable.Get(-510148885) };
		/// <summary>
		/// Set to true only by TryActivateByProfile after a profile matches, and cleared by
		/// SaveProfileKeys; once true, ValidateSilently skips the profile check entirely.
		/// </summary>
		private bool _validMachine;
		/// <summary>
		/// Written to XML only when above zero; ReadXml restores zero when the attribute is absent.
		/// </summary>
		private int _serverRetries;
		/// <summary>
		/// NotSet is reported as ActivationCode by GetCodeAlgorithm, and neither of those two
		/// values is written to XML.
		/// </summary>
		private CodeAlgorithm _codeAlgorithm;
		private string _codeMask;
		private bool _autoActivate;
		private string _logoResource;
		private int _continueDelay;
		/// <summary>
		/// Always is the default and is not serialized; ReadXml falls back to it when the attribute
		/// is missing.
		/// </summary>
		private ShowFormOption _shouldShowForm = ShowFormOption.Always;
		/// <summary>
		/// The constructor and ReadXml each leave at least one profile here, and
		/// BuildTemplateValues reads element 0.
		/// </summary>
		private ActivationProfileCollection _profiles = new ActivationProfileCollection();
		private bool _hideExtendButton;
		private bool _hideManualButton;
		/// <summary>
		/// Written to XML only when false, and ReadXml treats a missing attribute as true.
		/// </summary>
		private bool _canActivateByCode = true;
		private bool _canDeactivate;
		private bool _canDeactivateWithoutServer;
		/// <summary>
		/// ReadXml reads this from XML only for the compatibility file format; for any other format
		/// it is forced back to true.
		/// </summary>
		private bool _dontValidateChildrenWhenActivated = true;
		/// <summary>
		/// Null means GetUnlockEmailTemplate returns DefaultUnlockEmailTemplate.
		/// </summary>
		private string _unlockEmailTemplate;
		/// <summary>
		/// Tried in order by the activation and deactivation calls, stopping at the first server
		/// that succeeds.
		/// </summary>
		private UriCollection _servers = new UriCollection();
		/// <summary>
		/// The profile TryActivateByProfile last accepted; a later failed check leaves it as it
		/// was.
		/// </summary>
		private ActivationProfile _activeProfile;
		private string _aspNetFormTemplate;
		private string _aspNetHeaderTemplate;
		/// <summary>
		/// Null until a validation pass sets it, in which case GetState reports the second state
		/// name.
		/// </summary>
		private string _state;

		/// <summary>
		/// The change handler is attached before the first profile is added, so that default
		/// profile passes through Profiles_Changed and gets a reference id and a back-link to this
		/// limit.
		/// </summary>
		public ActivationLimit() : base()
		{
			this._profiles.AddChangedHandler(new ChangeHandler(this.Profiles_Changed));
			this._profiles.Add(new ActivationProfile());
			this._servers.AddChangedHandler(new ChangeHandler(this.Servers_Changed));
		}

		private void Servers_Changed(object x1, ChangeEventArgs x2)
		{
			this.OnChanged(x1, StringTable.Get(-510148927), x2);
		}

		/// <summary>
		/// Assigns ids and owner links to newly added profiles, raises the change, and revalidates
		/// the license if one is attached.
		/// </summary>
		private void Profiles_Changed(object x1, ChangeEventArgs x2)
		{
			if (x2.GetAction() == CollectionChangeAction.Add)
			{
				ActivationProfile profile = x2.GetItem() as ActivationProfile;
				// An id of 0 means unassigned. The loop also visits the new profile, which is
				// already in the collection, and the result is one past the highest id present: a
				// lone profile gets 1, and with existing ids 1 and 3 the new profile gets 4, in
				// either visiting order.
				if (profile._referenceId == 0)
				{
					int max = 0;
					foreach (ActivationProfile i in this._profiles)
					{
						if (i._referenceId >= max)
							max = i._referenceId + 1;
					}
					profile._referenceId = max;
				}
				// Links the profile back to this limit whether or not it already had an id.
				profile._limit = this;
			}
			this.OnChanged(x1, StringTable.Get(-510148909), x2);
			// A profile change can alter the validation outcome, so an attached license is
			// revalidated with the same change arguments.
			if (this.License != null)
				this.License.Validate(x2);
		}

		public override string GetTypeLabel()
		{
			return ReportHelper.FormatMessage(StringTable.Get(-510149086), new object[0]);
		}

		public override string GetStateCategory()
		{
			return StringTable.Get(-510149119);
		}

		public ShowFormOption GetShouldShowForm()
		{
			return this._shouldShowForm;
		}

		public void SetShouldShowForm(ShowFormOption value)
		{
			this.EnsureChild();
			if (this._shouldShowForm != value)
			{
				this._shouldShowForm = value;
				this.OnChanged(StringTable.Get(-510149090));
			}
		}

		public ActivationProfileCollection GetProfiles()
		{
			return this._profiles;
		}

		public UriCollection GetServers()
		{
			return this._servers;
		}

		public int GetServerRetries()
		{
			return this._serverRetries;
		}

		public void SetServerRetries(int value)
		{
			this.EnsureChild();
			if (this._serverRetries != value)
			{
				this._serverRetries = value;
				this.OnChanged(StringTable.Get(-510149013));
			}
		}

		/// <summary>
		/// Callers never see NotSet; an unset algorithm reads as ActivationCode.
		/// </summary>
		public CodeAlgorithm GetCodeAlgorithm()
		{
			if (this._codeAlgorithm == CodeAlgorithm.NotSet)
				return CodeAlgorithm.ActivationCode;
			return this._codeAlgorithm;
		}

		public void SetCodeAlgorithm(CodeAlgorithm value)
		{
			this.EnsureChild();
			if (this._codeAlgorithm != value)
			{
				this._codeAlgorithm = value;
				this.OnChanged(StringTable.Get(-510149049));
			}
		}

		public string GetCodeMask()
		{
			return this._codeMask;
		}

		public void SetCodeMask(string value)
		{
			this.EnsureChild();
			if (this._codeMask != value)
			{
				this._codeMask = value;
				this.OnChanged(StringTable.Get(-510149037));
			}
		}

		public bool IsAutoActivate()
		{
			return this._autoActivate;
		}

		public void SetAutoActivate(bool value)
		{
			this.EnsureChild();
			if (this._autoActivate != value)
			{
				this._autoActivate = value;
				this.OnChanged(StringTable.Get(-510150238));
			}
		}

		/// <summary>
		/// True as soon as any profile carries either a hardware key or an activation key; Activate
		/// uses this to choose between its two failure messages.
		/// </summary>
		public bool HasProfileKeys()
		{
			foreach (ActivationProfile profile in this._profiles)
			{
				if (profile.HardwareKey != null || profile.ActivationKey != null)
					return true;
			}
			return false;
		}

		public string GetLogoResource()
		{
			return this._logoResource;
		}

		/// <summary>
		/// ByteEncoder.Verify runs on the new value before the field is assigned, and it runs only
		/// when the value differs from the stored one.
		/// </summary>
		public void SetLogoResource(string value)
		{
			this.EnsureChild();
			if (this._logoResource != value)
			{
				ByteEncoder.Verify(value, true);
				this._logoResource = value;
				this.OnChanged(StringTable.Get(-510150223));
			}
		}

		public int GetContinueDelay()
		{
			return this._continueDelay;
		}

		/// <summary>
		/// The guard runs before the equality check, so a negative value is rejected even when
		/// nothing would change; 0 is the default and is not serialized.
		/// </summary>
		public void SetContinueDelay(int value)
		{
			this.EnsureChild();
			Guard.NotLessThan(value, 0, StringTable.Get(-510150260));
			if (this._continueDelay != value)
			{
				this._continueDelay = value;
				this.OnChanged(StringTable.Get(-510150260));
			}
		}

		public bool GetHideExtendButton()
		{
			return this._hideExtendButton;
		}

		public void SetHideExtendButton(bool value)
		{
			this.EnsureChild();
			if (this._hideExtendButton != value)
			{
				this._hideExtendButton = value;
				this.OnChanged(StringTable.Get(-510150248));
			}
		}

		public bool GetHideManualButton()
		{
			return this._hideManualButton;
		}

		public void SetHideManualButton(bool value)
		{
			this.EnsureChild();
			if (this._hideManualButton != value)
			{
				this._hideManualButton = value;
				this.OnChanged(StringTable.Get(-510150157));
			}
		}

		public bool GetCanActivateByCode()
		{
			return this._canActivateByCode;
		}

		public void SetCanActivateByCode(bool value)
		{
			this.EnsureChild();
			if (this._canActivateByCode != value)
			{
				this._canActivateByCode = value;
				this.OnChanged(StringTable.Get(-510150198));
			}
		}

		public bool GetCanDeactivate()
		{
			return this._canDeactivate;
		}

		public void SetCanDeactivate(bool value)
		{
			this.EnsureChild();
			if (this._canDeactivate != value)
			{
				this._canDeactivate = value;
				this.OnChanged(StringTable.Get(-510150366));
			}
		}

		public bool GetCanDeactivateWithoutServer()
		{
			return this._canDeactivateWithoutServer;
		}

		public void SetCanDeactivateWithoutServer(bool value)
		{
			this.EnsureChild();
			if (this._canDeactivateWithoutServer != value)
			{
				this._canDeactivateWithoutServer = value;
				this.OnChanged(StringTable.Get(-510150338));
			}
		}

		public bool GetDontValidateChildrenWhenActivated()
		{
			return this._dontValidateChildrenWhenActivated;
		}

		public void SetDontValidateChildrenWhenActivated(bool value)
		{
			this.EnsureChild();
			if (this._dontValidateChildrenWhenActivated != value)
			{
				this._dontValidateChildrenWhenActivated = value;
				this.OnChanged(StringTable.Get(-510150369));
			}
		}

		/// <summary>
		/// A null field falls back to DefaultUnlockEmailTemplate, so callers always get text even
		/// when nothing was set.
		/// </summary>
		public string GetUnlockEmailTemplate()
		{
			if (this._unlockEmailTemplate != null)
				return this._unlockEmailTemplate;
			return DefaultUnlockEmailTemplate;
		}

		/// <summary>
		/// Storing the default text as null keeps WriteXml from emitting an unlock email element:
		/// setting the template to DefaultUnlockEmailTemplate after a custom one clears the field
		/// and raises one change.
		/// </summary>
		public void SetUnlockEmailTemplate(string value)
		{
			this.EnsureChild();
			if (this._unlockEmailTemplate != value)
			{
				if (value == DefaultUnlockEmailTemplate)
					value = null;
				this._unlockEmailTemplate = value;
				this.OnChanged(StringTable.Get(-510150329));
			}
		}

		public ActivationProfile GetActiveProfile()
		{
			return this._activeProfile;
		}

		/// <summary>
		/// Returns DateTime.MinValue when no profile has a later activation date, for example when
		/// every profile is unactivated.
		/// </summary>
		public DateTime GetLatestProfileDate()
		{
			DateTime maxDate = DateTime.MinValue;
			foreach (ActivationProfile profile in this._profiles)
			{
				if (profile.ActivationDate > maxDate)
					maxDate = profile.ActivationDate;
			}
			return maxDate;
		}

		/// <summary>
		/// Same null-means-default pattern as the unlock email template, with the default form
		/// template taken from the string table.
		/// </summary>
		public string GetAspNetFormTemplate()
		{
			if (this._aspNetFormTemplate != null)
				return this._aspNetFormTemplate;
			return StringTable.Get(-510150307);
		}

		/// <summary>
		/// A value equal to the default form template is stored as null, so WriteXml skips the
		/// element.
		/// </summary>
		public void SetAspNetFormTemplate(string value)
		{
			this.EnsureChild();
			if (this._aspNetFormTemplate != value)
			{
				if (value == StringTable.Get(-510150307))
					value = null;
				this._aspNetFormTemplate = value;
				this.OnChanged(StringTable.Get(-510156479));
			}
		}

		/// <summary>
		/// Null falls back to the default header template from the string table.
		/// </summary>
		public string GetAspNetHeaderTemplate()
		{
			if (this._aspNetHeaderTemplate != null)
				return this._aspNetHeaderTemplate;
			return StringTable.Get(-510156634);
		}

		/// <summary>
		/// A value equal to the default header template is stored as null, so WriteXml skips the
		/// element.
		/// </summary>
		public void SetAspNetHeaderTemplate(string value)
		{
			this.EnsureChild();
			if (this._aspNetHeaderTemplate != value)
			{
				if (value == StringTable.Get(-510156634))
					value = null;
				this._aspNetHeaderTemplate = value;
				this.OnChanged(StringTable.Get(-510156607));
			}
		}

		/// <summary>
		/// Returns the shared static list itself, not a copy.
		/// </summary>
		public override IList<string> GetStateNames()
		{
			return _stateList;
		}

		public override string GetState()
		{
			return this._state ?? StringTable.Get(-510148963);
		}

		/// <summary>
		/// State starts as the second name. A matching profile switches it to the first name and
		/// lets that state's child limits decide; otherwise activation is attempted through servers
		/// or the form.
		/// </summary>
		public override ValidationResult ValidateActivation(SecureLicenseContext context)
		{
			try
			{
				this._state = StringTable.Get(-510148963);
				this.GetActivationStatus(context);
				if (this.TryActivateByProfile(context))
				{
					this._state = StringTable.Get(-510148979);
					return this.HasLimitKey(this._state) ? base.ValidateActivation(context) : ValidationResult.Invalid;
				}
				ValidationResult r = this.RunActivation(context);
				// A retry from RunActivation, for example a server reporting that it is updating,
				// invalidates cached results without further checks, so the next pass starts
				// fresh.
				if (r == ValidationResult.Retry)
				{
					this.Invalidate(false);
					return r;
				}
				if (r == ValidationResult.Valid)
				{
					// Server or form activation matched a profile, so the result is handled as in
					// the direct profile-match case above.
					if (this._validMachine)
					{
						this._state = StringTable.Get(-510148979);
						return this.HasLimitKey(this._state) ? base.ValidateActivation(context) : ValidationResult.Invalid;
					}
					// Valid without a matching profile is accepted only when tracking is enabled
					// and the state table holds this limit under its id-based key.
					if (CryptoHelper.IsTrackingEnabled() && context.GetStateTable()[this.Id + StringTable.Get(-510156764)] == this)
						return ValidationResult.Valid;
				}

				// Child limits act as a grace period. If they fail, their result is returned as
				// is; if they pass, the state moves to the third name and that state's limits are
				// checked after Activate logs the reason for the failed activation.
				if (this.HasChildLimits)
				{
					r = base.ValidateActivation(context);
					if (r != ValidationResult.Valid)
						return r;
					this._state = StringTable.Get(-510148885);
					if (this.HasLimitKey(this._state))
					{
						this.Activate(context);
						return base.ValidateActivation(context);
					}
				}

				// No usable child limits remain, so the result is the logged activation failure.
				return this.Activate(context);
			}
			finally
			{
				// The metering flag is written after every pass while evaluating, whatever the
				// outcome; ShouldShowForm reads the same key to stop the FirstTimeAndExpires
				// option from forcing the form again.
				if (this.IsEvaluating)
					this.SetMetering(StringTable.Get(-510156751), true, MeterReadTypes.SharedOrUser);
			}
		}

		/// <summary>
		/// Does not activate anything; it only logs one of two failure messages, chosen by whether
		/// any profile already holds keys, and returns what the logging call returns.
		/// </summary>
		private ValidationResult Activate(SecureLicenseContext context)
		{
			if (this.HasProfileKeys())
			{
				return context.LogValidationFailure(StringTable.Get(-510156799), this, new object[0]);
			}
			else
			{
				return context.LogValidationFailure(StringTable.Get(-510156775), this, new object[0]);
			}
		}

		/// <summary>
		/// A no-UI, no-server variant of ValidateActivation. A machine already marked valid skips
		/// the profile check, and when the first state has no child limits the result is Valid.
		/// </summary>
		public override ValidationResult ValidateSilently(SecureLicenseContext context)
		{
			this._state = StringTable.Get(-510148963);
			if (this._validMachine || this.TryActivateByProfile(context))
			{
				this._state = StringTable.Get(-510148979);
				if (!this.HasLimitKey(this._state))
					return ValidationResult.Valid;
				return base.ValidateSilently(context);
			}

			// Unactivated: the base limits must pass first, then the third state's limits are
			// checked after the failure is logged, mirroring ValidateActivation.
			ValidationResult result = base.ValidateSilently(context);
			if (result != ValidationResult.Valid)
				return result;
			this._state = StringTable.Get(-510148885);
			if (this.HasLimitKey(this._state))
			{
				this.Activate(context);
				return base.ValidateSilently(context);
			}

			return this.Activate(context);
		}

		/// <summary>
		/// Checks run in a fixed order: a profile match or explicit activation suppresses the form
		/// before the option is consulted. For FirstTimeAndExpires, once the metering flag is set
		/// the code falls to the last branch, where neither comparison matches, so the form is not
		/// shown.
		/// </summary>
		protected override bool ShouldShowForm(SecureLicenseContext context)
		{
			if (this.TryActivateByProfile(context))
				return false;
			if (context.GetOptions().IsExplicitlyActivated)
				return false;
			if (this._shouldShowForm == ShowFormOption.Never)
				return false;
			if (this._shouldShowForm == ShowFormOption.Always)
				return true;
			if (this._shouldShowForm == ShowFormOption.FirstTimeAndExpires)
				if (!(bool)this.GetMetering(StringTable.Get(-510156751), false, MeterReadTypes.SharedOrUser))
					return true;
			// BeforeExpires shows the form only while a blocking child limit still lets the app
			// run; AfterExpires shows it only once no such limit does.
			if (this.HasBlockingChildLimit(context))
				return this._shouldShowForm == ShowFormOption.BeforeExpires ? true : false;
			else
				return this._shouldShowForm == ShowFormOption.AfterExpires ? true : false;
		}

		/// <summary>
		/// Without a profile match, the outcome is ActivationRequired when a form can be shown,
		/// otherwise GracePeriod if child counters still allow running, else NotActivated.
		/// </summary>
		public override ValidationOutcome GetActivationStatus(SecureLicenseContext context)
		{
			if (!this.TryActivateByProfile(context))
			{
				if (!this.CanShowForm(context))
				{
					if (!this.HasBlockingChildLimit(context))
						return ValidationOutcome.NotActivated;
					return ValidationOutcome.GracePeriod;
				}
				return ValidationOutcome.ActivationRequired;
			}
			return base.GetActivationStatus(context);
		}

		/// <summary>
		/// The first pass checks each profile against this machine. The second pass replays keys
		/// saved in metering storage, only for evaluating non-trial contexts, and at most once per
		/// license session: the session marker is written only after that pass fails.
		/// </summary>
		protected bool TryActivateByProfile(SecureLicenseContext context)
		{
			context.LogMessage(StringTable.Get(-510156675), new object[0]);
			foreach (ActivationProfile profile in this._profiles)
			{
				if (profile.IsValid(context))
				{
					this._validMachine = true;
					this._activeProfile = profile;
					return true;
				}
			}
			if (!context.GetOptions().IsTrial && this.License.SessionState[this.Id + StringTable.Get(-510156714)] == null && !context.GetOptions().CannotTrial && context.GetOptions().Evaluates)
			{
				foreach (ActivationProfile profile in this._profiles)
				{
					// The metering key is built from a prefix, the profile's server machine type
					// and the hardware id, matching what StoreProfileKeys writes and
					// SaveProfileKeys clears.
					string key1 = this.GetMetering(string.Concat(StringTable.Get(-510155872), profile.ServerMachineType.ToString(), this.License.Info.HardwareId), null, MeterReadTypes.SharedOrUser) as string;
					string key2 = this.GetMetering(string.Concat(StringTable.Get(-510155855), profile.ServerMachineType.ToString(), this.License.Info.HardwareId), null, MeterReadTypes.SharedOrUser) as string;
					// Both checks must pass: the stored keys must fit the profile, and the profile
					// must then validate normally.
					if (key1 != null && key2 != null && profile.IsValid(context, key1, key2) && profile.IsValid(context))
					{
						this._validMachine = true;
						this._activeProfile = profile;
						return true;
					}
				}
				this.License.SessionState[this.Id + StringTable.Get(-510156714)] = new object();
			}
			return false;
		}

		/// <summary>
		/// Gives up at once unless some profile can reach a server; otherwise it tries automatic
		/// activation, then the form, and at the end falls back to a blocking child limit.
		/// </summary>
		public ValidationResult RunActivation(SecureLicenseContext context)
		{
			try
			{
				bool hasServer = false;
				foreach (object profile in this.GetProfiles())
				{
					if (((ActivationProfile)profile).HasServer)
					{
						hasServer = true;
						break;
					}
				}
				if (!hasServer)
					return context.LogValidationFailure(StringTable.Get(-510155890), this, new object[] { MachineInfo.GetCurrentMachineType() });
				// Profiles that already hold keys are revalidated with the extra flag before any
				// server call; their results are not used here.
				foreach (ActivationProfile profile in this._profiles)
				{
					if (profile.HardwareKey != null || profile.ActivationKey != null)
						profile.IsValid(context, true);
				}
				// This state-table entry is cleared in the finally block, so it only marks the
				// duration of this call.
				context.GetStateTable()[StringTable.Get(-510155797)] = StringTable.Get(-510155784);
				// Automatic activation runs when enabled here, or when the license property equals
				// the value WriteXml writes for set flags and at least one server URL exists.
				if (this._autoActivate || (this.License.Properties[StringTable.Get(-510155825)] == StringTable.Get(-510155784) && this._servers.Count > 0))
				{
					// The validation record is logged only when no form could follow. Valid and
					// Retry end the method; any other result falls through to the form.
					ValidationResult r = this.ActivateWithProfile(context, !this.CanShowForm(context), null);
					if (r == ValidationResult.Valid)
						return ValidationResult.Valid;
					if (r == ValidationResult.Retry)
						return r;
				}
				if (!context.IsDesignMode())
				{
					// A suspended context ends as Invalid without showing anything.
					if (context.IsSuspended())
						return ValidationResult.Invalid;
					if (this.CanShowForm(context) && context.CanShowUi())
					{
						switch (this.ShowForm(context, StringTable.Get(-510155813)))
						{
							case ActionResult.Retry:
								return ValidationResult.Retry;
							case ActionResult.Success:
								// After the form reports success, the machine must now match a
								// profile, or a blocking child limit must still allow running;
								// otherwise the result is Invalid.
								if (this.TryActivateByProfile(context))
									return ValidationResult.Valid;
								if (this.HasBlockingChildLimit(context))
									return ValidationResult.Valid;
								break;
						}
						return ValidationResult.Invalid;
					}
					// When no form can be shown, a blocking child limit alone is enough to report
					// Valid.
					if (this.HasBlockingChildLimit(context))
						return ValidationResult.Valid;
				}
			}
			finally
			{
				context.GetStateTable()[StringTable.Get(-510155797)] = null;
			}
			return ValidationResult.Invalid;
		}

		/// <summary>
		/// Wraps the profile in an array so that the same core method can back the Validator
		/// delegate used by BeginActivateWithProfile.
		/// </summary>
		public ValidationResult ActivateWithProfile(SecureLicenseContext context, bool showForm, ActivationProfile profile)
		{
			return this.ActivateWithProfileCore(context, showForm, new object[] { profile });
		}

		/// <summary>
		/// The profile is chosen in this order: the argument, then a choice already stored in the
		/// state table, then GetPreferredProfiles. After that, each server is called until one
		/// succeeds.
		/// </summary>
		private ValidationResult ActivateWithProfileCore(SecureLicenseContext context, bool showValidationRecord, object[] args)
		{
			ValidationRecord validationRecord = new ValidationRecord(StringTable.Get(-510155987), this, null, ErrorSeverity.Normal, new object[0]);
			try
			{
				if (this._servers.Count == 0)
					validationRecord.Details.Add(StringTable.Get(-510156022), this, null, ErrorSeverity.Low, new object[0]);
				else
				{
					ActivationProfile myProfile = args[0] as ActivationProfile;
					if (myProfile == null) myProfile = context.GetStateTable()[StringTable.Get(-510155933)] as ActivationProfile;
					if (myProfile == null)
					{
						ActivationProfileCollection coll = this.GetPreferredProfiles();
						if (coll.Count > 0 && context.GetStateTable()[StringTable.Get(-510155933)] == null)
						{
							// With a single preferred profile, or when no UI may be shown, the
							// first entry of GetPreferredProfiles is used without asking.
							if (coll.Count == 1 || !context.CanShowUi())
								myProfile = coll[0];
							else
							{
								ComboBox cmb = new ComboBox();
								ErrorDialog form = new ErrorDialog(null, StringTable.Get(-510155905), StringTable.Get(-510152276), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageDialogFlags.None, cmb);
								Panel spacer = new Panel();
								spacer.Height = 10;
								form.AddControl(spacer);
								// The default selection is the last laptop profile in the list, or
								// index 0 when there is none.
								int laptop = 0;
								foreach (ActivationProfile profile in coll)
								{
									cmb.Items.Add(profile);
									if (profile.MachineType == MachineType.Laptop)
										laptop = cmb.Items.Count - 1;
								}
								if (cmb.Items.Count == 0)
									cmb.Items.Add(ReportHelper.FormatMessage(StringTable.Get(-510155940), new object[0]));
								cmb.SelectedIndex = laptop;
								cmb.DropDownStyle = ComboBoxStyle.DropDownList;
								form.AddControl(cmb);
								if (context.ShowFormModal(form) == DialogResult.OK)
								{
									// Storing the selection in the state table means later calls
									// with the same context skip this prompt.
									context.GetStateTable()[StringTable.Get(-510155933)] = cmb.SelectedItem;
									myProfile = cmb.SelectedItem as ActivationProfile;
								}
								else
									return ValidationResult.Canceled;
							}
						}
					}

					PropertyBag args1 = new PropertyBag();
					// A null profile sends a null machine type, leaving the choice to the server.
					args1[StringTable.Get(-510155933)] = myProfile == null ? null : myProfile.ServerMachineType.ToString();
					args1[StringTable.Get(-510151044)] = context.GetStateTable()[StringTable.Get(-510151044)] as string;
					foreach (string url in this._servers)
					{
						ServerResult result = context.CallServer(StringTable.Get(-510156120), url, this, null, args1, false);
						if (result.Success)
						{
							// A server that is updating makes the whole attempt return Retry,
							// without trying the remaining servers.
							if (result.IsUpdating)
								return ValidationResult.Retry;
							// The response carries its own copy of this limit, looked up by id.
							// Its most recently activated profile is matched to a local profile by
							// reference id, and the values are copied under the provider lock
							// together with the license values.
							ActivationLimit act = result.Response.License.GetLimit(this.Id) as ActivationLimit;
							if (act != null)
							{
								ActivationProfile updateProfile = null;
								foreach (ActivationProfile profile in act.GetProfiles())
								{
									if (updateProfile == null || updateProfile.ActivationDate < profile.ActivationDate)
										updateProfile = profile;
								}
								ActivationProfile newProfile = null;
								foreach (ActivationProfile profile in this._profiles)
								{
									if (profile._referenceId == updateProfile._referenceId)
										newProfile = profile;
								}
								if (newProfile != null)
								{
									lock (SecureLicenseProvider.ProviderLock)
									{
										newProfile.ApplyAllValues(updateProfile);
										this.License.UnsafeApplyAllValues(result.Response.Values);
									}
									context.GetStateTable()[StringTable.Get(-510155797)] = StringTable.Get(-510155784);
									// The copied values must make a profile match again; if none
									// does, the record is logged (when asked) and the result is
									// Invalid.
									if (!this.TryActivateByProfile(context))
									{
										validationRecord.Details.Add(StringTable.Get(-510156799), this, null, ErrorSeverity.Normal, new object[0]);
										if (showValidationRecord)
											context.LogValidationFailure(validationRecord);
										return ValidationResult.Invalid;
									}
									// If revalidation asks for a refresh, the current license is
									// kept as Valid; any other outcome applies the license file
									// returned by the server.
									if (context.ValidateLicense(this.License) != ActivationOutcome.Refresh)
										return context.ApplyLicenseFile(result.Response.LicenseFile, result.Response.LicenseKey);
									else
										return ValidationResult.Valid;
								}
							}
							// When the response has no matching limit, or no local profile with
							// the same reference id, the returned license file is applied as is.
							return context.ApplyLicenseFile(result.Response.LicenseFile, result.Response.LicenseKey);
						}
						LicenseException ex = result.Error as LicenseException;
						// A LicenseException contributes its own message key, except when the
						// context cannot trial; then, and for other errors, a generic message
						// carrying the error is used.
						if (ex == null || context.GetOptions().CannotTrial)
							validationRecord.Details.Add(StringTable.Get(-510156101), this, result.Error, ErrorSeverity.High, new object[] { url });
						else
							validationRecord.Details.Add(ex.GetMessageKey(), this, null, ErrorSeverity.High, new object[] { url });
					}
				}
			}
			catch (ThreadAbortException ex)
			{
				// A thread abort is recorded as a low-severity detail of the validation record.
				validationRecord.Details.Add(StringTable.Get(-510156135), this, ex, ErrorSeverity.Low, new object[0]);
			}
			// Reached when every server failed or none was configured; the record is logged only
			// when asked.
			if (showValidationRecord)
				context.LogValidationFailure(validationRecord);
			return ValidationResult.Invalid;
		}

		/// <summary>
		/// Runs ActivateWithProfileCore through a ValidationWorker and calls the callback when it
		/// is done.
		/// </summary>
		public ValidationWorker BeginActivateWithProfile(SecureLicenseContext context, bool showForm, ActivationProfile profile, EventHandler callback)
		{
			return new ValidationWorker(new Validator(this.ActivateWithProfileCore), context, showForm, new object[] { profile }, callback);
		}

		/// <summary>
		/// A key valid for the given profile succeeds at once. A key that only fits another profile
		/// triggers a full profile recheck. A key that fits none returns false.
		/// </summary>
		public bool ClaimProfileKey(SecureLicenseContext context, string key, ActivationProfile profile)
		{
			if (!profile.IsValid(context, key))
			{
				foreach (ActivationProfile checkProfile in this._profiles)
				{
					if (checkProfile != profile && checkProfile.IsValid(context, key))
					{
						return this.TryActivateByProfile(context);
					}
				}
				return false;
			}
			return true;
		}

		/// <summary>
		/// True only when the second state's limits include counter limits and the base status is
		/// something other than NotActivated or ActivationRequired, for example a counter still
		/// inside its allowance.
		/// </summary>
		public bool HasBlockingChildLimit(SecureLicenseContext context)
		{
			if (!this.HasChildLimits)
				return false;
			Limit[] gr = this.GetLimitsForKey(StringTable.Get(-510148963)).GetTypedLimits(typeof(ILimitCounter), true);
			if (gr == null || gr.Length == 0)
				return false;
			ValidationOutcome validationOutcome = base.GetActivationStatus(context);
			if (validationOutcome == ValidationOutcome.NotActivated ||
				validationOutcome == ValidationOutcome.ActivationRequired)
				return false;
			return true;
		}

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public ValidationResult Deactivate(SecureLicenseContext context, bool showValidationRecords, DeactivationPhase phase)
		{
			return this.DeactivateCore(context, showValidationRecords, new object[] { phase });
		}

		/// <summary>
		/// Commit saves the profile keys, builds the activation code, contacts the servers if any
		/// are configured, and then marks the license for deletion. Any exception in these steps
		/// becomes Invalid and is logged when asked.
		/// </summary>
		private ValidationResult DeactivateCore(SecureLicenseContext context, bool showValidationRecords, object[] args)
		{
			if (!this._canDeactivate)
			{
				if (showValidationRecords)
					context.LogValidationFailure(StringTable.Get(-510156045), this, null, ErrorSeverity.High, new object[0]);
				return ValidationResult.Invalid;
			}
			try
			{
				DeactivationPhase p = (DeactivationPhase)args[0];
				if (p == DeactivationPhase.Commit)
				{
					this.SaveProfileKeys();
					context.BuildActivationCode(this);
				}
				if (this._servers.Count > 0)
				{
					ValidationResult r = this.DeactivateRemote(context, showValidationRecords, p);
					// A remote failure stops deactivation only in the None phase. Example: with
					// _canDeactivateWithoutServer set and every server failing retriably
					// (Canceled), local deactivation still proceeds.
					if (r != ValidationResult.Valid && p == DeactivationPhase.None)
					{
						if (!this._canDeactivateWithoutServer || r != ValidationResult.Canceled)
							return r;
					}
				}
				// Only the Commit phase marks the license for deletion; other phases return Valid
				// once the remote step allows it.
				if (p == DeactivationPhase.Commit)
					this.License.MarkForDeletion();
			}
			catch (Exception ex)
			{
				if (showValidationRecords)
					context.LogValidationFailure(StringTable.Get(-510156088), this, ex, ErrorSeverity.High, new object[0]);
				return ValidationResult.Invalid;
			}
			return ValidationResult.Valid;
		}

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public ValidationWorker BeginDeactivate(SecureLicenseContext context, bool showValidationRecords, DeactivationPhase phase, EventHandler callback)
		{
			// Runs DeactivateCore through a ValidationWorker with the phase wrapped in an array.
			return new ValidationWorker(new Validator(this.DeactivateCore), context, showValidationRecords, new object[] { phase }, callback);
		}

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public ValidationResult DeactivateRemote(SecureLicenseContext context, bool showValidationRecords, DeactivationPhase phase)
		{
			return this.DeactivateRemoteCore(context, showValidationRecords, new object[] { phase });
		}

		/// <summary>
		/// The first server to succeed returns Valid. Otherwise the result is Canceled when every
		/// failure was retriable, or when no server was called at all, and Invalid as soon as any
		/// failure was not retriable. Example: two failures, retriable then not retriable, give
		/// Invalid.
		/// </summary>
		private ValidationResult DeactivateRemoteCore(SecureLicenseContext context, bool showValidationRecords, object[] args)
		{
			ValidationRecord validationRecord = new ValidationRecord(StringTable.Get(-510156241), this, null, ErrorSeverity.Normal, new object[0]);
			bool aggregate = true;
			try
			{
				if (!this._canDeactivate)
					validationRecord.Details.Add(StringTable.Get(-510156045), this, null, ErrorSeverity.Low, new object[0]);
				else if (this._servers.Count == 0)
					validationRecord.Details.Add(StringTable.Get(-510156022), this, null, ErrorSeverity.Low, new object[0]);
				else
				{
					PropertyBag values = new PropertyBag();
					// Each server gets the current activation code and the phase name.
					values[StringTable.Get(-510156278)] = context.BuildActivationCode(this);
					values[StringTable.Get(-510156187)] = ((DeactivationPhase)args[0]).ToString();
					foreach (string url in this._servers)
					{
						context.LogMessage(StringTable.Get(-510156163), new object[] { url, args[0] });
						ServerResult result = context.CallServer(StringTable.Get(-510153312), url, this, null, values, false);
						context.LogMessage(StringTable.Get(-510153295), new object[] { result });
						if (result.Success)
							return ValidationResult.Valid;
						aggregate &= result.IsRetriable;
						LicenseException ex = result.Error as LicenseException;
						if (ex == null || context.GetOptions().CannotTrial)
							validationRecord.Details.Add(StringTable.Get(-510156101), this, result.Error, ErrorSeverity.High, new object[] { url });
						else
							validationRecord.Details.Add(ex.GetMessageKey(), this, result.Error, ErrorSeverity.High, new object[] { url });
					}
				}
			}
			catch (ThreadAbortException ex)
			{
				validationRecord.Details.Add(StringTable.Get(-510156135), this, ex, ErrorSeverity.Low, new object[0]);
			}
			if (showValidationRecords)
				context.LogValidationFailure(validationRecord);
			if (!aggregate)
				return ValidationResult.Invalid;
			return ValidationResult.Canceled;
		}

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public ValidationWorker BeginDeactivateRemote(SecureLicenseContext context, bool showValidationRecords, DeactivationPhase phase, EventHandler callback)
		{
			// Runs DeactivateRemoteCore through a ValidationWorker with the phase wrapped in an
			// array.
			return new ValidationWorker(new Validator(this.DeactivateRemoteCore), context, showValidationRecords, new object[] { phase }, callback);
		}

		/// <summary>
		/// Shared mode returns the list stored in metering by SaveProfileKeys. Otherwise the list
		/// is built from the profiles, with each key prefixed to mark it as previous or current,
		/// the previous key first for each profile.
		/// </summary>
		internal string[] GetStoredProfileKeys()
		{
			if (Guard.IsShared())
				return this.GetMetering(StringTable.Get(-510153242), MeterReadTypes.SharedOrUser) as string[];
			ArrayList coll = new ArrayList();
			foreach (ActivationProfile profile in this._profiles)
			{
				if (profile.PreviousLicenseKey != null)
					coll.Add(StringTable.Get(-510153228) + profile.PreviousLicenseKey);
				if (profile.LicenseKey != null)
					coll.Add(StringTable.Get(-510153222) + profile.LicenseKey);
			}
			return coll.ToArray(typeof(string)) as string[];
		}

		/// <summary>
		/// Marks the machine as not valid and clears each profile's metered keys and checked state.
		/// The current and previous keys are appended to any list already in metering, and the list
		/// is written back only when it is not empty, so an empty result leaves the stored list
		/// unchanged.
		/// </summary>
		public void SaveProfileKeys()
		{
			this._validMachine = false;
			string[] temp = this.GetMetering(StringTable.Get(-510153242), MeterReadTypes.SharedOrUser) as string[];
			StringCollection col = new StringCollection();
			if (temp != null && temp.Length > 0)
				col.AddRange(temp);
			foreach (ActivationProfile profile in this._profiles)
			{
				this.SetMetering(string.Concat(StringTable.Get(-510155872), profile.ServerMachineType.ToString(), this.License.Info.HardwareId), null, MeterReadTypes.SharedOrUser);
				this.SetMetering(string.Concat(StringTable.Get(-510155855), profile.ServerMachineType.ToString(), this.License.Info.HardwareId), null, MeterReadTypes.SharedOrUser);
				if (profile.LicenseKey != null)
					col.Add(StringTable.Get(-510153222) + profile.LicenseKey);
				if (profile.PreviousLicenseKey != null)
					col.Add(StringTable.Get(-510153228) + profile.PreviousLicenseKey);
				profile.Uncheck();
			}
			if (col.Count > 0)
			{
				temp = new string[col.Count];
				col.CopyTo(temp, 0);
				this.SetMetering(StringTable.Get(-510153242), temp, MeterReadTypes.SharedOrUser);
			}
		}

		/// <summary>
		/// Saves the keys that the second pass of TryActivateByProfile reads, only in shared mode
		/// and only for evaluating contexts that may trial.
		/// </summary>
		internal void StoreProfileKeys(SecureLicenseContext context, ActivationProfile profile)
		{
			if (!Guard.IsShared())
				return;
			if (!context.GetOptions().CannotTrial && context.GetOptions().Evaluates)
			{
				this.SetMetering(string.Concat(StringTable.Get(-510155872), profile.ServerMachineType.ToString(), this.License.Info.HardwareId), profile.LicenseKey);
				this.SetMetering(string.Concat(StringTable.Get(-510155855), profile.ServerMachineType.ToString(), this.License.Info.HardwareId), profile.ActivationKey);
			}
		}

		/// <summary>
		/// Validates the profiles before writing anything, then writes only non-default settings as
		/// attributes, then the base content, then profiles, servers and non-default templates as
		/// child elements.
		/// </summary>
		protected override bool WriteXml(XmlWriter writer, SaveFormat scope)
		{
			// Only a global save may restructure the child limits through CheckCompatibility.
			if (scope == SaveFormat.Global)
			{
				this.CheckCompatibility();
			}
			// Every profile is compared with the first one: the fragment count and each fragment's
			// server key must match position by position, or the save throws before any output.
			// Example: a profile with 3 fragments against a first profile with 4 throws.
			if (this._profiles.Count > 1)
			{
				ActivationProfile last = this._profiles[0];
				for (int i = 1; i < this._profiles.Count; i++)
				{
					ActivationProfile cur = this._profiles[i];
					if (cur.Fragments.Count != last.Fragments.Count)
						throw new LicenseException(StringTable.Get(-510153280));
					for (int j = 0; j < last.Fragments.Count; j++)
					{
						if (last.Fragments[j].ServerKey != cur.Fragments[j].ServerKey)
							throw new LicenseException(StringTable.Get(-510153280));
					}
				}
			}

			// For licenses at FormatFirst or older, any profile whose machine type value is above
			// 2 triggers RequireFormat.
			if (this.License != null && this.License.FileFormatVersion <= SecureLicense.FormatFirst)
			{
				foreach (object obj in this._profiles)
				{
					if ((int)((ActivationProfile)obj).MachineType > 2)
						this.RequireFormat(SecureLicense.FormatFirst, StringTable.Get(-510153439));
				}
			}

			if (!this._canActivateByCode)
				writer.WriteAttributeString(StringTable.Get(-510153416), StringTable.Get(-510153456));
			if (this._canDeactivate)
				writer.WriteAttributeString(StringTable.Get(-510153372), StringTable.Get(-510155784));
			if (this._canDeactivateWithoutServer)
				writer.WriteAttributeString(StringTable.Get(-510153360), StringTable.Get(-510155784));
			if (this._shouldShowForm != ShowFormOption.Always)
				writer.WriteAttributeString(StringTable.Get(-510153391), ((int)this._shouldShowForm).ToString());
			if (this._hideExtendButton)
				writer.WriteAttributeString(StringTable.Get(-510153558), StringTable.Get(-510155784));
			if (this._hideManualButton)
				writer.WriteAttributeString(StringTable.Get(-510153595), StringTable.Get(-510155784));
			if (!this._dontValidateChildrenWhenActivated)
				writer.WriteAttributeString(StringTable.Get(-510153572), StringTable.Get(-510153456));
			if (this._autoActivate)
				writer.WriteAttributeString(StringTable.Get(-510153485), StringTable.Get(-510155784));
			if (this._serverRetries > 0)
				writer.WriteAttributeString(StringTable.Get(-510153522), this._serverRetries.ToString());
			if (this._codeAlgorithm != CodeAlgorithm.ActivationCode && this._codeAlgorithm != CodeAlgorithm.NotSet)
				writer.WriteAttributeString(StringTable.Get(-510153510), ((int)this._codeAlgorithm).ToString());
			if (this._codeMask != null)
				writer.WriteAttributeString(StringTable.Get(-510153686), this._codeMask);
			if (this._continueDelay != 0)
				writer.WriteAttributeString(StringTable.Get(-510153667), this._continueDelay.ToString());
			if (this._logoResource != null)
				writer.WriteAttributeString(StringTable.Get(-510153719), this._logoResource.ToString());
			if (!base.WriteXml(writer, scope))
				return false;
			// Profile and server elements follow base.WriteXml, so ReadXml finds them only after
			// the base content has been read.
			foreach (object obj in this._profiles)
				((ActivationProfile)obj).WriteXml(writer, scope);
			foreach (string value in this._servers)
			{
				writer.WriteStartElement(StringTable.Get(-510153628));
				writer.WriteAttributeString(StringTable.Get(-510153623), value);
				writer.WriteEndElement();
			}

			// Templates are written as CDATA; a null field means the default and produces no
			// element.
			if (this._unlockEmailTemplate != null)
			{
				writer.WriteStartElement(StringTable.Get(-510150329));
				writer.WriteAttributeString(StringTable.Get(-510153605), StringTable.Get(-510153653));
				writer.WriteCData(this._unlockEmailTemplate);
				writer.WriteEndElement();
			}
			if (this._aspNetFormTemplate != null)
			{
				writer.WriteStartElement(StringTable.Get(-510156479));
				writer.WriteAttributeString(StringTable.Get(-510153605), StringTable.Get(-510153653));
				writer.WriteCData(this._aspNetFormTemplate);
				writer.WriteEndElement();
			}
			if (this._aspNetHeaderTemplate != null)
			{
				writer.WriteStartElement(StringTable.Get(-510153638));
				writer.WriteAttributeString(StringTable.Get(-510153605), StringTable.Get(-510153653));
				writer.WriteCData(this._aspNetHeaderTemplate);
				writer.WriteEndElement();
			}
			return true;
		}

		/// <summary>
		/// Outside the compatibility format, child limits that should not run once activated are
		/// moved into a single Group valid only for the second state. Nothing changes when there
		/// are no children, when the flag is off, or when a Group child already exists.
		/// </summary>
		private void CheckCompatibility()
		{
			if (this.License != null && this.License.FileFormatVersion == SecureLicense.FormatCompatibility)
				return;
			if (!this.HasChildLimits || !this._dontValidateChildrenWhenActivated)
				return;
			bool foundGroup = false;
			foreach (object obj in this.ChildLimits)
			{
				if (obj is Group)
				{
					foundGroup = true;
					break;
				}
			}
			if (foundGroup)
				return;
			Group parent = new Group();
			parent.ValidStates.Add(StringTable.Get(-510148963));
			foreach (Limit child in this.ChildLimits)
			{
				parent.ChildLimits.Add(child);
			}
			this.ChildLimits.Clear();
			this.ChildLimits.Add(parent);
		}

		/// <summary>
		/// Resets every field before reading, so a reused instance keeps nothing from an earlier
		/// load; missing attributes restore the defaults that WriteXml omits.
		/// </summary>
		protected override bool ReadXml(XmlReader reader)
		{
			this._canActivateByCode = reader.GetAttribute(StringTable.Get(-510153416)) != StringTable.Get(-510153456);
			this._canDeactivate = reader.GetAttribute(StringTable.Get(-510153372)) == StringTable.Get(-510155784);
			this._canDeactivateWithoutServer = reader.GetAttribute(StringTable.Get(-510153360)) == StringTable.Get(-510155784);
			this._hideExtendButton = reader.GetAttribute(StringTable.Get(-510153558)) == StringTable.Get(-510155784);
			this._hideManualButton = reader.GetAttribute(StringTable.Get(-510153595)) == StringTable.Get(-510155784);
			// Only the compatibility format stores this flag; any other format always reads it as
			// true.
			if (this.License != null && this.License.FileFormatVersion == SecureLicense.FormatCompatibility)
				this._dontValidateChildrenWhenActivated = reader.GetAttribute(StringTable.Get(-510153572)) != StringTable.Get(-510153456);
			else
				this._dontValidateChildrenWhenActivated = true;
			this._codeMask = reader.GetAttribute(StringTable.Get(-510153686));
			this._unlockEmailTemplate = null;
			this._profiles.Clear();
			this._autoActivate = reader.GetAttribute(StringTable.Get(-510153485)) == StringTable.Get(-510155784);
			this._servers.Clear();
			string retries = reader.GetAttribute(StringTable.Get(-510153522));
			if (retries != null)
				this._serverRetries = CryptoHelper.ParseInt(retries);
			else
				this._serverRetries = 0;
			retries = reader.GetAttribute(StringTable.Get(-510153510));
			if (retries != null)
				this._codeAlgorithm = (CodeAlgorithm)CryptoHelper.ParseInt(retries);
			else
				this._codeAlgorithm = CodeAlgorithm.NotSet;
			retries = reader.GetAttribute(StringTable.Get(-510153391));
			if (retries != null)
				this._shouldShowForm = (ShowFormOption)CryptoHelper.ParseInt(retries);
			else
				this._shouldShowForm = ShowFormOption.Always;
			retries = reader.GetAttribute(StringTable.Get(-510153667));
			if (retries != null)
				this._continueDelay = CryptoHelper.ParseInt(retries);
			else
				this._continueDelay = 0;
			this._logoResource = reader.GetAttribute(StringTable.Get(-510153719));
			if (!base.ReadXml(reader))
				return false;
			// Child elements are dispatched by name until the closing element, which is read past
			// before leaving the loop; unknown elements are skipped.
			if (!reader.IsEmptyElement)
			{
				// The server list is unlocked only while it is being filled from XML.
				this._servers.SetLocked(false);
				reader.Read();
				while (!reader.EOF)
				{
					if (reader.IsStartElement())
					{
						string name = reader.Name;
						if (name == StringTable.Get(-510152771))
						{
							ActivationProfile profile = new ActivationProfile();
							// A profile that fails to read aborts the whole read with false.
							if (!profile.ReadXml(reader))
								return false;
							this._profiles.Add(profile);
						}
						else if (name == StringTable.Get(-510153628))
						{
							retries = reader.GetAttribute(StringTable.Get(-510153623));
							if (retries == null)
								return false;
							// A server element without its URL attribute fails the read; duplicate
							// URLs are collapsed by AddUnique.
							this._servers.AddUnique(retries);
							reader.Read();
						}
						else if (name == StringTable.Get(-510152817))
						{
							if (!this.ReadSerializationParameters(reader))
								return false;
						}
						else if (name == StringTable.Get(-510150329))
						{
							// Moves onto the content, reads the text, then moves past the end tag;
							// the two ASP.NET templates are read the same way.
							reader.Read();
							this._unlockEmailTemplate = reader.ReadString();
							reader.Read();
						}
						else if (name == StringTable.Get(-510156479))
						{
							reader.Read();
							this._aspNetFormTemplate = reader.ReadString();
							reader.Read();
						}
						else if (name == StringTable.Get(-510153638))
						{
							reader.Read();
							this._aspNetHeaderTemplate = reader.ReadString();
							reader.Read();
						}
						else
							reader.Skip();
					}
					else
					{
						reader.Read();
						break;
					}
				}
				this._servers.SetLocked(true);
			}
			else
				reader.Read();
			// Guarantees at least one profile, matching the state a new instance starts in.
			if (this._profiles.Count == 0)
				this._profiles.Add(new ActivationProfile());
			return true;
		}

		/// <summary>
		/// Propagates reinitialization to both owned collections after the base limit.
		/// </summary>
		protected internal override void Reinitialize()
		{
			base.Reinitialize();
			this._profiles.Reinitialize();
			this._servers.Reinitialize();
		}

		/// <summary>
		/// A custom form registered under the name takes precedence; otherwise known names map to
		/// the built-in forms, and a null name gets the same form RunActivation asks for.
		/// </summary>
		protected override ThemedFormBase CreateValidatorFor(string name, SecureLicenseContext context)
		{
			if (this.CustomForms[name] == null)
			{
				if (name == StringTable.Get(-510152813))
					return new ActivationInfoForm(this);
				if (name == StringTable.Get(-510152726))
					return new ActivationExtendForm(this);
				if (name == StringTable.Get(-510152761))
					return new ActivationDialog(this, true);
				if (name == StringTable.Get(-510152749))
					return new LicenseDialog(!this.HasBlockingChildLimit(context), this.GetLimitsForKey(StringTable.Get(-510148963)).GetTypedLimits(typeof(ILimitCounter), true));
				if (name == StringTable.Get(-510153312))
					return new DeactivationForm(this);
				if (name == null || name == StringTable.Get(-510155813))
					return new LimitActivationForm(this);
			}
			return base.CreateValidatorFor(name, context);
		}

		/// <summary>
		/// Without a blocking child limit, the description holds only the license id. Otherwise
		/// each counter's description is joined by one of two conjunction messages, chosen by
		/// whether an OrLimit is present; for counters A and B the text is A, the conjunction, then
		/// B, followed by a closing message.
		/// </summary>
		public static string BuildDescription(ActivationLimit activationLimit, SecureLicenseContext context)
		{
			StringBuilder returnValue = new StringBuilder();
			if (!activationLimit.HasBlockingChildLimit(context))
			{
				returnValue.Append(ReportHelper.FormatMessage(StringTable.Get(-510152924), new object[] { context.GetClientConfig().LicenseId }));
			}
			else
			{
				LimitCollection rootLimits = activationLimit.GetLimitsForKey(StringTable.Get(-510148963));
				string gate = rootLimits.FindTypedLimit(typeof(OrLimit), true) == null ?
					ReportHelper.FormatMessage(StringTable.Get(-510152940), new object[0]) :
					ReportHelper.FormatMessage(StringTable.Get(-510152960), new object[0]);
				foreach (ILimitCounter rootLimit in rootLimits.GetCounters())
				{
					if (returnValue.Length > 0)
					{
						returnValue.Append(' ');
						returnValue.Append(gate);
						returnValue.Append(' ');
					}
					returnValue.Append(rootLimit.GetDescription(context));
				}
				returnValue.Append(ReportHelper.FormatMessage(StringTable.Get(-510152933), new object[0]));
			}
			return ReportHelper.FormatMessage(StringTable.Get(-510152890), new object[] { returnValue, context.GetClientConfig().LicenseId });
		}

		/// <summary>
		/// Fills the template values in SettingNames order; a null context is replaced by one
		/// created for this license. Frame mode substitutes fixed strings for client-specific
		/// values such as the license id, machine date and code name.
		/// </summary>
		public string[] BuildTemplateValues(SecureLicenseContext context, string formUrl, string jsLicense, bool frameMode)
		{
			if (context == null)
				context = SecureLicenseContext.Create(this.License);

			StringBuilder activationProfiles = new StringBuilder();
			bool first = false;
			// Only profiles for any machine or for the current machine type are listed; the first
			// manufacturer profile uses a different entry format from the rest.
			foreach (ActivationProfile mcn in this._profiles)
			{
				if (mcn.MachineType == MachineType.Any || mcn.MachineType == MachineInfo.GetCurrentMachineType())
				{
					if (mcn.IsManufacturerMachine && !first)
					{
						first = true;
						activationProfiles.AppendFormat(StringTable.Get(-510153042), mcn.ServerMachineType, mcn.ToString());
					}
					else
						activationProfiles.AppendFormat(StringTable.Get(-510153066), mcn.ServerMachineType, mcn.ToString());
				}
			}
			// An empty list gets a single fallback entry with machine type 0, so the form always
			// offers a choice.
			if (activationProfiles.Length == 0)
				activationProfiles.AppendFormat(StringTable.Get(-510153066), 0, ReportHelper.FormatMessage(StringTable.Get(-510155940), new object[0]));

			string javaScriptDomain = frameMode ? StringTable.Get(-510152983) : context.GetClientConfig().Domain;
			if (javaScriptDomain != null)
			{
				// A domain lacking the marker gets the same prefix later used to recognise an
				// absolute logo resource, and is then resolved against the context.
				if (javaScriptDomain.IndexOf(StringTable.Get(-510153014)) == -1)
					javaScriptDomain = string.Concat(StringTable.Get(-510153008), javaScriptDomain);
				javaScriptDomain = CryptoHelper.ResolveUrl(javaScriptDomain, context).ToString();
			}

			SuperFormTheme activeTheme = this.License.Info.GetFormTheme();
			if (activeTheme == null)
				activeTheme = new SuperFormTheme(SuperFormTheme.DefaultTheme);

			string logoUrlResource = null;
			// A logo resource starting with either recognised prefix is used directly; otherwise
			// the theme's resource is used, then a fixed fallback, and the result is resolved and
			// wrapped in a format string.
			if (this._logoResource != null && (this._logoResource.StartsWith(StringTable.Get(-510153008)) || this._logoResource.StartsWith(StringTable.Get(-510153182))))
				logoUrlResource = this._logoResource;
			else
				logoUrlResource = activeTheme.Resources.Find(StringTable.Get(-510153163), new string[0]);
			if (logoUrlResource == null)
				logoUrlResource = StringTable.Get(-510153209);
			if (logoUrlResource != null)
				logoUrlResource = string.Format(StringTable.Get(-510153107), CryptoHelper.ResolveUrl(logoUrlResource, context));

			Uri culture = CryptoHelper.ResolveUrl(activeTheme.Resources.Find(StringTable.Get(-510153148), new string[] { StringTable.Get(-510153130) }), context);
			Uri culturei = CryptoHelper.ResolveUrl(activeTheme.Resources.Find(StringTable.Get(-510153123), new string[] { StringTable.Get(-510154324), StringTable.Get(-510154306), StringTable.Get(-510154366) }), context);

			return new string[]
			{
				this.Id,
				this.License.SerialNumber,
				ReportHelper.FormatMessage(StringTable.Get(-510152114), new object[] { context.GetClientConfig().LicenseId }),
				ReportHelper.FormatMessage(StringTable.Get(-510152103), new object[] { frameMode ? StringTable.Get(-510154359) : context.GetClientConfig().LicenseId }),
				ReportHelper.FormatMessage(StringTable.Get(-510149185), new object[0]),
				formUrl,
				ReportHelper.FormatMessage(StringTable.Get(-510149146), new object[0]).Replace(StringTable.Get(-510154268), string.Empty),
				ReportHelper.FormatMessage(StringTable.Get(-510149122), new object[0]),
				ReportHelper.FormatMessage(StringTable.Get(-510151036), new object[] { frameMode ? StringTable.Get(-510154359) : context.GetClientConfig().LicenseId }),
				ReportHelper.FormatMessage(StringTable.Get(-510149167), new object[0]),
				this.License.ContactEmail,
				ReportHelper.FormatMessage(StringTable.Get(-510149333), new object[0]),
				this._profiles[0].GetCreationStamp().ToCode(),
				ReportHelper.FormatMessage(StringTable.Get(-510149372), new object[0]).Replace(StringTable.Get(-510154268), string.Empty),
				activationProfiles.ToString(),
				ReportHelper.FormatMessage(StringTable.Get(-510151138), new object[0]).Replace(StringTable.Get(-510154268), string.Empty),
				this._codeMask == null ? string.Empty : this._codeMask.Replace(StringTable.Get(-510154260), string.Empty).Replace('C', 'X'),
				frameMode ? StringTable.Get(-510154252) : BuildDescription(this, context),
				ReportHelper.FormatMessage(StringTable.Get(-510149463), new object[0]),
				jsLicense,
				ReportHelper.FormatMessage(StringTable.Get(-510149407), new object[0]),
				frameMode ? StringTable.Get(-510154459) : context.GetClientConfig().MachineDate,
				ReportHelper.FormatMessage(StringTable.Get(-510149431), new object[0]),
				frameMode ? StringTable.Get(-510154434) : context.GetClientConfig().CodeName,
				ReportHelper.FormatMessage(StringTable.Get(-510149570), new object[0]),
				javaScriptDomain,
				ImageEffects.ToMarkup(activeTheme.Templates.Load(StringTable.Get(-510153123), new string[] { StringTable.Get(-510154324), StringTable.Get(-510154306), StringTable.Get(-510154476), StringTable.Get(-510154366) })),
				ImageEffects.ToMarkup(activeTheme.Templates.Load(StringTable.Get(-510154469), new string[] { StringTable.Get(-510151526) })),
				ImageEffects.ToMarkup(activeTheme.Templates.Load(StringTable.Get(-510154387), new string[] { StringTable.Get(-510154469), StringTable.Get(-510154373), StringTable.Get(-510151526) })),
				ImageEffects.ToMarkup(activeTheme.Templates.Load(StringTable.Get(-510153148), new string[] { StringTable.Get(-510153123), StringTable.Get(-510154324), StringTable.Get(-510154306), StringTable.Get(-510154476), StringTable.Get(-510154366) })),
				ImageEffects.ToMarkup(activeTheme.Templates.Load(StringTable.Get(-510154422), new string[] { StringTable.Get(-510154469), StringTable.Get(-510151526) })),
				ImageEffects.ToMarkup(activeTheme.Templates.Load(StringTable.Get(-510154408), new string[] { StringTable.Get(-510154387), StringTable.Get(-510154373), StringTable.Get(-510151526) })),
				ImageEffects.ToMarkup(activeTheme.Templates.Load(StringTable.Get(-510154574), new string[] { StringTable.Get(-510154616), StringTable.Get(-510154525) })),
				ImageEffects.ToMarkup(activeTheme.Templates.Load(StringTable.Get(-510154497), new string[] { StringTable.Get(-510154539), StringTable.Get(-510154708), StringTable.Get(-510151526) })),
				culture == null ? StringTable.Get(-510154691) : culture.ToString(),
				culturei == null ? null : culturei.ToString(),
				logoUrlResource,
				ReportHelper.FormatMessage(StringTable.Get(-510148753), new object[] { frameMode ? StringTable.Get(-510154653) : context.GetClientConfig().LicenseId }),
				ImageEffects.ToMarkup(activeTheme.Templates.Load(StringTable.Get(-510148790), new string[] { StringTable.Get(-510153123), StringTable.Get(-510154324), StringTable.Get(-510154306), StringTable.Get(-510154476), StringTable.Get(-510154366) })),
				ImageEffects.ToMarkup(activeTheme.Templates.Load(StringTable.Get(-510148953), new string[] { StringTable.Get(-510154469), StringTable.Get(-510151526) })),
				ClientScript.Render(context)
			};
		}

		/// <summary>
		/// Keeps only profiles that can reach a server and moves one to the front. It starts with
		/// the first such profile, and any non-manufacturer profile needing fewer matches replaces
		/// it. Example: [manufacturer M, P1 needs 3, P2 needs 2] becomes [P2, M, P1], because M
		/// leaves the threshold at Int32.MaxValue.
		/// </summary>
		public ActivationProfileCollection GetPreferredProfiles()
		{
			ActivationProfile activationProfile;
			ActivationProfileCollection profiles = new ActivationProfileCollection();
			activationProfile = null;
			int lowValidAll = Int32.MaxValue;
			foreach (ActivationProfile mcn in this.GetProfiles())
			{
				if (mcn.HasServer)
				{
					profiles.Add(mcn);
					if (activationProfile == null)
					{
						activationProfile = mcn;
						if (!activationProfile.IsManufacturerMachine)
						{
							lowValidAll = MachineInfo.GetMatchRequired(mcn.HardwareKey, mcn.GetCreationStamp(), false);
						}
					}
					else if (!mcn.IsManufacturerMachine)
					{
						int proposedFragmentReq = MachineInfo.GetMatchRequired(mcn.HardwareKey, mcn.GetCreationStamp(), false);
						if (proposedFragmentReq < lowValidAll)
						{
							lowValidAll = proposedFragmentReq;
							activationProfile = mcn;
						}
					}
				}
			}
			if (activationProfile != null)
			{
				profiles.Remove(activationProfile);
				profiles.Insert(0, activationProfile);
			}
			return profiles;
		}

		/// <summary>
		/// Throws for an empty or unknown state name. In the compatibility format, the first state
		/// has limits only when children are validated after activation, and other states whenever
		/// any child exists. Otherwise it is true only when some Group child lists the state.
		/// </summary>
		public bool HasLimitKey(string name)
		{
			if (name == null || name.Length == 0)
				throw new ArgumentNullException(StringTable.Get(-510154639));
			if (!_stateList.Contains(name))
				throw new LicenseException(StringTable.Get(-510154684), new object[] { name, this.GetStateCategory() });

			if (this.License.FileFormatVersion == SecureLicense.FormatCompatibility)
			{
				if (name == StringTable.Get(-510148979))
				{
					if (!this._dontValidateChildrenWhenActivated)
						return this.ChildLimits.Count > 0;
				}
				else
					return this.ChildLimits.Count > 0;
			}
			else
			{
				foreach (object obj in this.ChildLimits)
				{
					Group grp = obj as Group;
					if (grp != null && grp.ValidStates.Contains(name))
						return true;
				}
			}
			return false;
		}

		/// <summary>
		/// Same name checks as HasLimitKey. Outside the compatibility format, the result combines
		/// children that have no state with children for the named state, in that order.
		/// </summary>
		public LimitCollection GetLimitsForKey(string name)
		{
			if (name == null || name.Length == 0)
				throw new ArgumentNullException(StringTable.Get(-510153817));
			if (!_stateList.Contains(name))
				throw new LicenseException(StringTable.Get(-510154684), new object[] { name, this.GetStateCategory() });

			LimitCollection retLimits = new LimitCollection();
			if (this.License.FileFormatVersion == SecureLicense.FormatCompatibility)
			{
				if (name == StringTable.Get(-510148979))
				{
					if (!this._dontValidateChildrenWhenActivated)
						AddChildLimits(retLimits, this.ChildLimits);
				}
				else
					AddChildLimits(retLimits, this.ChildLimits);
			}
			else
			{
				AddChildLimits(retLimits, this.ChildLimits.GetChildLimitFromState(null));
				AddChildLimits(retLimits, this.ChildLimits.GetChildLimitFromState(name));
			}
			return retLimits;
		}

		/// <summary>
		/// Appends every limit from the source in enumeration order; the target collection is not
		/// cleared first.
		/// </summary>
		private void AddChildLimits(LimitCollection retLimits, IEnumerable aggregatableLimits)
		{
			foreach (Limit t in aggregatableLimits)
			{
				retLimits.Add(t);
			}
		}
	}
}
