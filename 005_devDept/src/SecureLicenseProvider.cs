/*
 * Finds, validates and caches licenses for a target type, acting as a System.ComponentModel
 * license provider. Every validation entry point ends in ValidateLicense, which wraps the work in
 * a named semaphore keyed by the license code. It then locks SyncRoot, installs the context as the
 * active one and runs a factory delegate: processLicense for normal lookup, processActivation for
 * limit dialogs or processDeactivation for deactivation. processLicense tries sources in a fixed
 * order: the cache, licenses in the options, registered licenses, a map embedded in the calling
 * assembly, license files in probed folders, a resource of the target assembly, and finally the
 * candidates it set aside. Validated licenses live in _licensedInstances under a product key until
 * shutdown or invalidation disposes them. Handler lists are updated lock-free, and context-bound
 * error and validation events run on one background queue thread.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Text;
using System.Threading;
using DeployLX.Licensing.v5;

[DebuggerStepThrough()]
internal sealed partial class SecureLicenseProvider : System.ComponentModel.LicenseProvider
{
	#region Fields

	/// <summary>
	/// Maps product-key strings to validated SecureLicense objects. LoadCoreLicense writes it,
	/// getValidatedCachedLicense reads it, and ClearCache, FlushTypeCache and FlushLicenseCache
	/// remove entries and hand them to DisposeCache.
	/// </summary>
	static Hashtable _licensedInstances = new Hashtable();

	/// <summary>
	/// Auto-reset event that QueueCall sets after each enqueue. Several Set calls made before the
	/// worker waits collapse into a single wake-up, so ProcessQueue drains the whole queue on each
	/// wake rather than taking one item.
	/// </summary>
	static AutoResetEvent _eventTerminate = new AutoResetEvent(false);

	/// <summary>
	/// Maps a type's full name to the licenses registered for it by RegisterLicense, newest first;
	/// getRegisteredLicense reads it.
	/// </summary>
	static Dictionary<string, List<SecureLicense>> _keyedLicenses = new Dictionary<string, List<SecureLicense>>();

	/// <summary>
	/// Multicast handler lists replaced as a whole through compare-exchange loops in the Add and
	/// Remove methods, so readers always see either the old list or the new one.
	/// </summary>
	private static ItemEventHandler _errorHandlers;
	private static ItemEventHandler _validationHandlers;
	private static ItemEventHandler _updateHandlers;
	/// <summary>
	/// Created lazily by InitQueue together with its single worker thread; holds QueuedCall entries
	/// waiting for ProcessQueue.
	/// </summary>
	private static Queue _appTerminateQueue;
	private static UsageEventHandler _usageHandlers;

	/// <summary>
	/// Guards the validation body in ValidateLicense, lazy queue creation, handler-list creation in
	/// RegisterLicense, and every read or change of the license caches.
	/// </summary>
	public static readonly object SyncRoot = new object();
	public static readonly object ProviderLock = new object();
	/// <summary>
	/// Set by AppQuiting and reported by IsShutdownRequested; nothing here sets it back to false.
	/// </summary>
	private static bool _isQuiting;

	/// <summary>
	/// Keyed by assembly CodeBase. The value is either the Hashtable config map read from that
	/// assembly, or a plain object marker meaning the assembly has no usable map, which stops the
	/// resource from being read again.
	/// </summary>
	private static Hashtable _licensedAssemblies = new Hashtable();

	#endregion

	#region Constructors
	/// <summary>
	/// LicenseManager creates the provider named in a LicenseProviderAttribute through a public
	/// parameterless constructor; all state the provider uses is static, so the instance carries
	/// nothing.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public SecureLicenseProvider() { }

	/// <summary>
	/// Hooks process exit, domain unload and the Windows Forms ApplicationExit event so cached
	/// licenses are disposed once shutdown starts, and starts the queue worker at once. AppQuiting
	/// can therefore run more than once; later runs find the cache already empty.
	/// </summary>
	static SecureLicenseProvider()
	{
		System.AppDomain.CurrentDomain.ProcessExit += AppQuiting;
		System.AppDomain.CurrentDomain.DomainUnload += AppQuiting;
		System.Windows.Forms.Application.ApplicationExit += AppQuiting;
		InitQueue();
	}

	#endregion

	#region Event Methods

	/// <summary>
	/// Lock-free add: take a snapshot, build the combined delegate, and publish it only if the
	/// field still holds the snapshot. If another thread changed the field in between,
	/// CompareExchange returns the new value, which differs from prevKeys, and the loop retries on
	/// top of it.
	/// </summary>
	public static void AddErrorHandler(ItemEventHandler handler)
	{
		ItemEventHandler keys = _errorHandlers;
		ItemEventHandler prevKeys;

		do
		{
			prevKeys = keys;
			ItemEventHandler newKeys = (ItemEventHandler)System.Delegate.Combine(prevKeys, handler);
			keys = System.Threading.Interlocked.CompareExchange<ItemEventHandler>(ref _errorHandlers, newKeys, prevKeys);
		}
		while (keys != prevKeys);
	}

	/// <summary>
	/// Same compare-exchange retry as AddErrorHandler. Removing a handler that is not in the list
	/// leaves it unchanged, and removing the last one leaves the field null, which RaiseError and
	/// HasActiveHandlers treat as no handlers.
	/// </summary>
	public static void RemoveErrorHandler(ItemEventHandler handler)
	{
		ItemEventHandler keys = _errorHandlers;
		ItemEventHandler prevKeys;

		do
		{
			prevKeys = keys;
			ItemEventHandler newKeys = (ItemEventHandler)System.Delegate.Remove(prevKeys, handler);
			keys = System.Threading.Interlocked.CompareExchange<ItemEventHandler>(ref _errorHandlers, newKeys, prevKeys);
		}
		while (keys != prevKeys);
	}

	/// <summary>
	/// With a target context the event is queued and runs later on the worker thread, so this
	/// method returns before any handler runs. The handler list is captured at queue time, so
	/// handlers added afterwards are not called for this event. Without a target the handlers run
	/// synchronously on the caller's thread.
	/// </summary>
	public static void RaiseError(SecureLicenseContext target, LicenseValidatedEventArgs args)
	{
		if (_errorHandlers != null)
		{
			if (target != null)
			{
				QueueCall(new QueuedCall(target, _errorHandlers, new object[] { null, args }));
				return;
			}
			_errorHandlers(null, args);
		}
	}

	/// <summary>
	/// The size check runs before the enqueue, so the queue can grow to 1025 pending calls; the
	/// next call then throws LicenseException and the event is not queued.
	/// </summary>
	private static void QueueCall(QueuedCall task)
	{
		InitQueue();

		if (_appTerminateQueue.Count > 1024)
			throw new LicenseException(StringTable.Get(-510184477));

		_appTerminateQueue.Enqueue(task);
		_eventTerminate.Set();
	}

	/// <summary>
	/// Double-checked creation: the unlocked null test keeps the common path lock-free, and the
	/// second test under SyncRoot stops two threads from each creating a queue and a worker.
	/// Because the thread is a background thread, it does not keep the process alive.
	/// </summary>
	private static void InitQueue()
	{
		if (_appTerminateQueue == null)
			lock (SyncRoot)
				if (_appTerminateQueue == null)
				{
					_appTerminateQueue = new Queue();
					System.Threading.Thread t = new System.Threading.Thread(ProcessQueue);
					t.IsBackground = true;
					t.Start();
				}
	}

	/// <summary>
	/// Same lock-free pattern as AddErrorHandler, for validation handlers.
	/// </summary>
	public static void AddValidationHandler(ItemEventHandler handler)
	{
		ItemEventHandler keys = _validationHandlers;
		ItemEventHandler prevKeys;

		do
		{
			prevKeys = keys;
			ItemEventHandler newKeys = (ItemEventHandler)System.Delegate.Combine(prevKeys, handler);
			keys = System.Threading.Interlocked.CompareExchange<ItemEventHandler>(ref _validationHandlers, newKeys, prevKeys);
		}
		while (keys != prevKeys);
	}

	/// <summary>
	/// Same lock-free pattern as RemoveErrorHandler, for validation handlers.
	/// </summary>
	public static void RemoveValidationHandler(ItemEventHandler handler)
	{
		ItemEventHandler keys = _validationHandlers;
		ItemEventHandler prevKeys;

		do
		{
			prevKeys = keys;
			ItemEventHandler newKeys = (ItemEventHandler)System.Delegate.Remove(prevKeys, handler);
			keys = System.Threading.Interlocked.CompareExchange<ItemEventHandler>(ref _validationHandlers, newKeys, prevKeys);
		}
		while (keys != prevKeys);
	}

	/// <summary>
	/// Mirrors RaiseError for validation handlers: it is queued when a target context is given and
	/// runs inline otherwise.
	/// </summary>
	internal static void RaiseValidation(SecureLicenseContext target, LicenseValidatedEventArgs args)
	{
		if (_validationHandlers != null)
		{
			if (target != null)
			{
				QueueCall(new QueuedCall(target, _validationHandlers, new object[] { null, args }));
				return;
			}
			_validationHandlers(null, args);
		}
	}

	public static void AddUpdateHandler(ItemEventHandler handler)
	{
		ItemEventHandler keys = _updateHandlers;
		ItemEventHandler prevKeys;

		do
		{
			prevKeys = keys;
			ItemEventHandler newKeys = (ItemEventHandler)System.Delegate.Combine(prevKeys, handler);
			keys = System.Threading.Interlocked.CompareExchange<ItemEventHandler>(ref _updateHandlers, newKeys, prevKeys);
		}
		while (keys != prevKeys);
	}

	public static void RemoveUpdateHandler(ItemEventHandler handler)
	{
		ItemEventHandler keys = _updateHandlers;
		ItemEventHandler prevKeys;

		do
		{
			prevKeys = keys;
			ItemEventHandler newKeys = (ItemEventHandler)System.Delegate.Remove(prevKeys, handler);
			keys = System.Threading.Interlocked.CompareExchange<ItemEventHandler>(ref _updateHandlers, newKeys, prevKeys);
		}
		while (keys != prevKeys);
	}

	/// <summary>
	/// Update handlers always run synchronously on the caller's thread; no queueing path exists for
	/// them.
	/// </summary>
	internal static void RaiseUpdate(LicenseValidatedEventArgs args)
	{
		if (_updateHandlers != null)
		{
			_updateHandlers(null, args);
		}
	}

	/// <summary>
	/// Worker loop started by InitQueue; it waits with no timeout (-1) and exits only when the
	/// process ends. Delegate.Target on a multicast delegate reports the last handler's target and
	/// is null for static methods, so a call is skipped when the most recently added handler is
	/// static. DynamicInvoke wraps exceptions thrown by handlers in TargetInvocationException,
	/// which is caught here so a failing handler does not end the loop.
	/// </summary>
	private static void ProcessQueue()
	{
		while (true)
		{
			_eventTerminate.WaitOne(-1, false);
			while (_appTerminateQueue.Count > 0)
			{
				QueuedCall task = (QueuedCall)_appTerminateQueue.Dequeue();
				if (task.Handler != null && task.Handler.Target != null)
				{
					try { task.Handler.DynamicInvoke(task.Arguments); }
					catch (System.Reflection.TargetInvocationException) { }
				}
			}
		}
	}

	/// <summary>
	/// Same compare-exchange retry as AddErrorHandler, for usage handlers.
	/// </summary>
	public static void AddUsageHandler(UsageEventHandler action)
	{
		UsageEventHandler keys = _usageHandlers;
		UsageEventHandler prevKeys;

		do
		{
			prevKeys = keys;
			UsageEventHandler newKeys = (UsageEventHandler)System.Delegate.Combine(prevKeys, action);
			keys = System.Threading.Interlocked.CompareExchange<UsageEventHandler>(ref _usageHandlers, newKeys, prevKeys);
		}
		while (keys != prevKeys);
	}

	/// <summary>
	/// Same compare-exchange retry as RemoveErrorHandler, for usage handlers.
	/// </summary>
	public static void RemoveUsageHandler(UsageEventHandler action)
	{
		UsageEventHandler keys = _usageHandlers;
		UsageEventHandler prevKeys;

		do
		{
			prevKeys = keys;
			UsageEventHandler newKeys = (UsageEventHandler)System.Delegate.Remove(prevKeys, action);
			keys = System.Threading.Interlocked.CompareExchange<UsageEventHandler>(ref _usageHandlers, newKeys, prevKeys);
		}
		while (keys != prevKeys);
	}

	/// <summary>
	/// Runs synchronously. Whether any usage handler is attached also decides the SetDisplayed flag
	/// set in ValidateLicense.
	/// </summary>
	internal static void RaiseUsage(LicenseContextEventArgs args)
	{
		if (_usageHandlers != null)
		{
			_usageHandlers(null, args);
		}
	}

	/// <summary>
	/// Sets the quit flag before clearing, so code asking IsShutdownRequested during disposal
	/// already sees true.
	/// </summary>
	private static void AppQuiting(object sender, System.EventArgs ev)
	{
		_isQuiting = true;
		DisposeCachedLicenses();
	}

	#endregion

	#region static Licensing Methods

	/// <summary>
	/// Only error handlers are examined. A handler without a target counts when it has a method,
	/// which covers static handlers. A handler with a target counts unless that target is a
	/// WeakReference that is dead or whose Target is null. Example: a list holding only one handler
	/// bound to a collected WeakReference returns false.
	/// </summary>
	public static bool HasActiveHandlers()
	{
		if (_errorHandlers == null)
			return false;

		foreach (Delegate d in _errorHandlers.GetInvocationList())
		{
			if (d.Target == null)
			{
				if (d.Method != null)
					return true;
			}
			else
			{
				object tgt = d.Target;
				System.WeakReference weakRef = tgt as System.WeakReference;
				if (weakRef != null)
				{
					if (!weakRef.IsAlive)
						continue;
					tgt = weakRef.Target;
				}
				if (tgt != null)
					return true;
			}
		}
		return false;
	}

	/// <summary>
	/// ValidateLicense sets this value for the duration of a validation and then restores the
	/// earlier value. Outside a validation it returns whatever context was active before.
	/// </summary>
	public static SecureLicenseContext GetCurrentContext()
	{
		return SecureLicenseContext.activeInstance;
	}

	public static bool IsShutdownRequested()
	{
		return _isQuiting;
	}

	#endregion

	#region Validation

	/// <summary>
	/// StackTrace(1, false) skips this frame, so the trace starts at the caller.
	/// LoadLicenseFilesBasedOnBaseDir later walks this trace to find the calling assembly.
	/// </summary>
	[DebuggerStepThrough()]
	public static SecureLicense CreateLicense(object instance, Type type, LicenseContext2 options)
	{
		return CreateLicense(instance, type, options, null, new StackTrace(1, false));
	}

	/// <summary>
	/// Plugs processLicense in as the factory, which makes this the normal lookup path used by
	/// GetLicense.
	/// </summary>
	[DebuggerStepThrough()]
	private static SecureLicense CreateLicense(object instance, Type type, LicenseContext2 options, System.ComponentModel.LicenseContext context, StackTrace trace)
	{
		return ValidateLicense(instance, type, options, context, trace, processLicense, null);
	}

	/// <summary>
	/// Tries each license source in turn and returns the first license LoadCoreLicense accepts.
	/// Whenever a step returns a license or marks the context completed, the search stops. Deferred
	/// or usable-later candidates found along the way are collected in settings and retried with
	/// settingsOverride true as a last resort.
	/// </summary>
	private static SecureLicense processLicense(SecureLicenseContext context, object[] _params)
	{
		SecureLicense license = null;
		ArrayList settings = new ArrayList();

		// Silent mode skips the cache lookup; LoadCoreLicense also skips storing in silent mode,
		// so silent validations neither read nor fill the cache.
		if (!context.GetOptions().IsSilent())
			license = getValidatedCachedLicense(context);

		// A context becomes completed when resultOfCachedLicense meets a website-specific license
		// whose limit locks the context; later sources must not be tried after that.
		if (license != null || context.IsCompleted())
			return license;

		// Licenses given explicitly in the options come first. The first pass sets candidates
		// aside in settings; only if it finds nothing is settings replayed with settingsOverride
		// true.
		if (context.GetOptions().GetLicense() != null)
		{
			license = LoadCoreLicense(context, getValidatedLicense(context, context.GetOptions().GetLicense().GetLicenses(), false, settings));
			if (license == null && settings.Count > 0)
				license = LoadCoreLicense(context, getValidatedLicense(context, settings, true, null));
		}

		if (license != null || context.IsCompleted())
			return license;

		// For trusted options the search ends here after logging a low-severity failure:
		// registered licenses, embedded maps and license files are not consulted, and the method
		// returns null.
		if (context.GetOptions().IsTrusted())
		{
			context.LogValidationFailure(StringTable.Get(-510184506), null, null, ErrorSeverity.Low, new object[] { ReportHelper.FormatMessage(StringTable.Get(-510134696), new object[0]) });
		}
		else
		{
			if (license == null)
				license = LoadCoreLicense(context, getRegisteredLicense(context, settings));

			if (license == null)
				license = LoadCoreLicense(context, LoadLicenseFilesBasedOnBaseDir(context, settings));

			// Scans every probe folder in the order GetLicenseFolders produced and stops at the
			// first file that yields a license. A folder that cannot be listed is logged and
			// skipped, and an empty folder is logged as well.
			if (license == null)
			{
				LicenseFile fileLicense = null;
				foreach (string item in GetLicenseFolders(context))
				{
					StringCollection configFiles = null;
					try
					{
						configFiles = getCfgFromDir(item);
					}
					catch (System.Exception ex)
					{
						context.LogValidationFailure(StringTable.Get(-510184482), item, ex, ErrorSeverity.NotSet, new object[] { item });
						continue;
					}

					if (configFiles.Count == 0)
						context.LogValidationFailure(StringTable.Get(-510184506), item, null, ErrorSeverity.NotSet, new object[] { item });
					else
					{
						foreach (string cfg in configFiles)
						{
							fileLicense = null;
							try
							{
								// Each candidate file is opened and its licenses pass through the
								// first, collecting pass of getValidatedLicense, which adds to the
								// same shared settings list.
								fileLicense = new LicenseFile(cfg);
								license = LoadCoreLicense(context, getValidatedLicense(context, fileLicense.GetLicenses(), false, settings));
								if (license != null)
									break;
							}
							catch (System.Exception ex)
							{
								bool notfound = false, isnotvalid = false;
								// Only inner exceptions are searched for a LicenseException. The
								// message key of any found sets the log entry: an invalid file is
								// logged at low severity without the exception, a missing one at
								// low severity with it, and anything else without a set severity.
								for (Exception e = ex.InnerException; e != null; e = e.InnerException)
								{
									LicenseException licenseException = e as LicenseException;
									if (licenseException != null)
									{
										if (licenseException.GetMessageKey() == StringTable.Get(-510147273))
											notfound = true;
										else if (licenseException.GetMessageKey() == StringTable.Get(-510142310))
											isnotvalid = true;
									}
								}

								if (isnotvalid)
									context.LogValidationFailure(StringTable.Get(-510184652), cfg, null, ErrorSeverity.Low, new object[] { cfg });
								else if (notfound)
									context.LogValidationFailure(StringTable.Get(-510184701), cfg, ex, ErrorSeverity.Low, new object[] { cfg });
								else
									context.LogValidationFailure(StringTable.Get(-510184701), cfg, ex, ErrorSeverity.NotSet, new object[] { cfg });

								// The file is disposed only on this exception path; a file whose
								// licenses were accepted stays open because the returned license
								// refers to it.
								if (fileLicense != null)
									fileLicense.Dispose();
							}
						}

						// Leaves the folder loop as soon as the inner file loop has produced a
						// license.
						if (license != null)
							break;
					}
				}
			}

			// Next tries the license file embedded as a resource in the target type's assembly, or
			// its newer copy on disk (see LoadLicenseFile). A missing resource is logged at low
			// severity and a load failure at high severity.
			if (license == null)
			{
				try
				{
					LicenseFile configLicense = LoadLicenseFile(context.GetTargetType());
					if (configLicense != null)
						license = LoadCoreLicense(context, getValidatedLicense(context, configLicense.GetLicenses(), false, settings));
					else
						context.LogValidationFailure(StringTable.Get(-510184506), null, null, ErrorSeverity.Low, new object[] { ReportHelper.FormatMessage(StringTable.Get(-510134696), new object[0]) });
				}
				catch (System.Exception ex)
				{
					context.LogValidationFailure(StringTable.Get(-510184506), null, ex, ErrorSeverity.High, new object[] { ReportHelper.FormatMessage(StringTable.Get(-510134696), new object[0]) });
				}
			}

			// Last resort: replays every candidate set aside by the earlier passes, this time with
			// settingsOverride true so they are validated instead of collected.
			if (license == null)
			{
				license = LoadCoreLicense(context, getValidatedLicense(context, settings, true, null));
			}

			if (license != null)
				return license;
		}

		return null;
	}

	/// <summary>
	/// Throws only when both instance and type are null. An existing SecureLicenseContext is reused
	/// as is; any other context, or LicenseManager.CurrentContext when none is passed, is wrapped
	/// in a new SecureLicenseContext that also keeps the creation trace.
	/// </summary>
	private static SecureLicense ValidateLicense(object instance, Type type, LicenseContext2 options, System.ComponentModel.LicenseContext context, StackTrace trace, LicenseFactory cb, Object[] _params)
	{
		if (instance == null && type == null)
			throw new ArgumentNullException(StringTable.Get(-510184605));

		SecureLicenseContext c = context as SecureLicenseContext;

		if (!(context is SecureLicenseContext))
			c = new SecureLicenseContext(context ?? System.ComponentModel.LicenseManager.CurrentContext, type, instance, options, trace);

		SecureLicenseContext sc = c;

		// The semaphore is scoped with using, so it is disposed when validation returns or throws.
		using (AcquireNamedLock(sc.GetLicenseCode()))
		{
			return ValidateLicense(sc, instance, type, options, context, trace, cb, _params);
		}
	}

	/// <summary>
	/// Builds the semaphore name from the key's hash code, so two keys whose hash codes are equal
	/// share one semaphore. An existing semaphore is opened for Synchronize and Modify rights. When
	/// it is missing or access is denied, a new one with count 1 and maximum 1 is created, with a
	/// rule granting those same rights to the World SID so other accounts' processes can open it.
	/// </summary>
	internal static IDisposable AcquireNamedLock(string key)
	{
		string name = string.Format(StringTable.Get(-510184586), key.GetHashCode());

		Semaphore semaphore = null;
		try
		{
			semaphore = Semaphore.OpenExisting(name, System.Security.AccessControl.SemaphoreRights.Synchronize | System.Security.AccessControl.SemaphoreRights.Modify);
		}
		catch (WaitHandleCannotBeOpenedException)
		{
		}
		catch (UnauthorizedAccessException)
		{ }
		if (semaphore == null)
		{
			System.Security.AccessControl.SemaphoreSecurity security = new System.Security.AccessControl.SemaphoreSecurity();
			System.Security.Principal.SecurityIdentifier sid = new System.Security.Principal.SecurityIdentifier(System.Security.Principal.WellKnownSidType.WorldSid, null);
			security.SetAccessRule(new System.Security.AccessControl.SemaphoreAccessRule(sid, System.Security.AccessControl.SemaphoreRights.Synchronize | System.Security.AccessControl.SemaphoreRights.Modify, System.Security.AccessControl.AccessControlType.Allow));
			bool exists;
			semaphore = new Semaphore(1, 1, name, out exists, security);
		}
		return semaphore;
	}

	private static SecureLicense ValidateLicense(SecureLicenseContext c, object instance, Type type, LicenseContext2 options, System.ComponentModel.LicenseContext context, StackTrace trace, LicenseFactory cb, Object[] _params)
	{
		SecureLicense license;

		// Off an STA thread, outside WinCE and outside service apps, the work is handed to a
		// LicenseValidationTask built with the same arguments and set to wait for completion. Its
		// stored exception is rethrown here, otherwise its result is returned.
		if (System.Threading.Thread.CurrentThread.GetApartmentState() != System.Threading.ApartmentState.STA && !CryptoHelper.IsWinCEApp() && !CryptoHelper.IsServiceApp())
		{
			LicenseValidationTask task = new LicenseValidationTask(instance, type, options, context, trace, cb, _params);
			task.Execute();
			if (task.GetException() != null)
				throw task.GetException();

			return task.GetResult();
		}

		// Everything below runs under SyncRoot, so only one validation in this process proceeds at
		// a time and the cache flushes in this class wait for it.
		lock (SyncRoot)
		{
			license = null;

			SecureLicenseContext lastContext = null;
			SecureLicenseContext mainContext = null;

			try
			{
				// Options are sealed before use, so the same options object is sealed by the first
				// validation that uses it.
				if (options != null)
					options.Seal();

				// Both the static active context and the current context are swapped in, and the
				// finally block restores the saved values even when the factory throws. This keeps
				// nested validations from leaving the wrong context active.
				lastContext = SecureLicenseContext.activeInstance;
				SecureLicenseContext.activeInstance = c;

				mainContext = SecureLicenseContext.GetCurrent();
				SecureLicenseContext.SetCurrent(c);

				c.SetDisplayed(_usageHandlers != null);

				ErrorDialog.Initialize(c.GetClientConfig().GetDialogSettings());

				// Any stored license is loaded into the context before the factory runs, so the
				// factory's lookups see it.
				c.LoadStoredLicense();

				license = cb(c, _params);
			}
			catch (System.Exception ex)
			{
				license = null;
				if (c != null)
				{
					c.GetOptions().GetEdition();
					c.LogValidationFailure(StringTable.Get(-510157304), null, ex, ErrorSeverity.High, new object[0]);
				}
				else
					throw;
			}
			finally
			{
				if (c != null)
				{
					// When no license was found: log if the context was completed, start the
					// context's check thread, and show the collected validation records in the UI
					// when that is allowed. Failures in these last two steps are ignored so they
					// cannot mask the outcome.
					if (license == null)
					{
						if (c.IsCompleted())
							c.LogValidationFailure(StringTable.Get(-510184637), null, null, ErrorSeverity.Low, new object[0]);

						try { c.StartCheckThread(); }
						catch { }

						if (!c.IsSuppressShow() && c.GetOptions().IsAllowed() && c.CanShowUi())
						{
							try { c.ShowRecords(StringTable.Get(-510184614), StringTable.Get(-510184771), ReportHelper.FormatMessage(StringTable.Get(-510136475), new object[] { c.GetClientConfig().GetProductName(), c.GetClientConfig().GetVersion() }), c.GetValidationRecords()); }
							catch { }
						}
					}

					// The console path switches the text to yellow and then restores the previous
					// colour. The dialog path is skipped on WinCE and whenever a debugger is
					// attached.
					if (c.GetOptions().IsActive() && !c.GetOptions().IsExtensionAllowed())
					{
						if (CryptoHelper.IsConsoleApp())
						{
							ConsoleColor color = System.Console.ForegroundColor;
							System.Console.ForegroundColor = System.ConsoleColor.Yellow;
							System.Console.WriteLine(ReportHelper.FormatMessage(StringTable.Get(-510184805), new object[0]));
							System.Console.ForegroundColor = color;
						}
						else if (!CryptoHelper.IsWinCEApp() && !System.Diagnostics.Debugger.IsAttached)
							ErrorDialog.ShowMessage(ReportHelper.FormatMessage(StringTable.Get(-510184805), new object[0]), null);
					}

					try
					{
						// An optional policy callback from the options gets the context and the
						// validation records whatever the outcome; its exceptions are ignored.
						if (options != null && options.GetPolicy() != null)
							options.GetPolicy().Invoke(c, CryptoHelper.CreateValidationArgs(null, c.GetValidationRecords(), c));
					}
					catch { }

					try { c.CheckAll(); }
					catch { }
				}

				SecureLicenseContext.activeInstance = lastContext;
				SecureLicenseContext.SetCurrent(mainContext);

				// Thrown from the finally block, so it replaces any exception already propagating.
				// processActivation and processDeactivation mark the context initialized and so
				// never reach it; processLicense reaches it whenever nothing marked the context
				// initialized and no license was found.
				if (license == null && c != null && !c.isInitialized)
					throw new ILicenseOwner(c);
			}

			return license;
		}
	}

	/// <summary>
	/// Fails fast on a null limit. The limit and source travel to processActivation through the
	/// parameter array; context may be an existing SecureLicenseContext, which is then reused
	/// rather than wrapped.
	/// </summary>
	public static SecureLicense CreateLimitLicense(ILicenseLimit licenseLimit, string source, object instance, Type type, LicenseContext2 options, SecureLicenseContext context)
	{
		if (licenseLimit == null)
			throw new ArgumentNullException(StringTable.Get(-510184706));

		return ValidateLicense(instance, type, options, context, new StackTrace(1, false), processActivation, new Object[] { licenseLimit, source });
	}

	/// <summary>
	/// A null source falls back to a default location string, and the limit must be a Limit so its
	/// owner license can be read. Every license in the owner's file is verified first. The options
	/// are then disallowed and the context marked initialized, so a failed dialog returns null
	/// instead of throwing from ValidateLicense.
	/// </summary>
	private static SecureLicense processActivation(SecureLicenseContext context, Object[] _params)
	{
		ILicenseLimit limit = _params[0] as ILicenseLimit;
		string location = _params[1] as string;
		if (location == null)
			location = StringTable.Get(-510155813);

		SecureLicense license = ((Limit)limit).GetOwnerLicense();

		foreach (SecureLicense l in license.GetLicenseFile().GetLicenses())
			context.VerifyLicense(l);

		context.GetOptions().SetAllowed(false);
		context.isInitialized = true;

		context.SetCurrentLicense(license);

		// Settings are copied into permissions only when the permissions are still empty, so
		// permissions the caller supplied are never mixed with the license's own.
		if (context.GetOptions().GetPermissions().Count == 0)
		{
			foreach (System.Collections.DictionaryEntry setting in license.GetSettings())
			{
				if (!context.GetOptions().GetPermissions().ContainsKey(setting.Key as string))
					context.GetOptions().GetPermissions()[setting.Key as string] = setting.Value as string;
			}
		}

		// The dialog result decides the outcome: Success loads and caches the owner license, Retry
		// re-runs validation through ResolveAndCacheLicense, and any other result returns null.
		ActionResult info = context.ShowLimitDialog(limit, location);

		if (info != ActionResult.Success)
		{
			if (info == ActionResult.Retry)
			{
				return ResolveAndCacheLicense(context);
			}
		}
		else
			return LoadCoreLicense(context, ((Limit)limit).GetOwnerLicense());

		return null;
	}

	/// <summary>
	/// The license parameter is overwritten only locally; the caller's variable is unchanged.
	/// availableIDs stays empty unless processDeactivation reaches its final step and copies the
	/// context's activation codes into the list. The method returns true only when that
	/// deactivation completed.
	/// </summary>
	public static bool TryValidateWithMessages(SecureLicense license, object instance, Type type, LicenseContext2 options, out string[] availableIDs)
	{
		List<string> productIDs = new List<string>();
		license = ValidateLicense(instance, type, options, null, new StackTrace(1, false), processDeactivation, new Object[] { license, productIDs });
		availableIDs = productIDs.ToArray();
		SecureLicenseContext.LogStatic(StringTable.Get(-510184763), new object[] { availableIDs, SecureLicense.Describe(license) });
		return (license != null);
	}

	/// <summary>
	/// Runs the same deactivation flow as TryValidateWithMessages and discards the collected IDs,
	/// so it returns true only when deactivation completed.
	/// </summary>
	public static bool IsLicenseValid(SecureLicense license, object instance, Type type, LicenseContext2 options)
	{
		List<string> productIDs = new List<string>();
		license = ValidateLicense(instance, type, options, null, new StackTrace(1, false), processDeactivation, new Object[] { license, productIDs });
		SecureLicenseContext.LogStatic(StringTable.Get(-510184897), new object[] { SecureLicense.Describe(license) });
		return (license != null);
	}

	/// <summary>
	/// Marks the context initialized and disallowed, so failure returns null rather than throwing.
	/// The license must have at least one ActivationLimit with profile keys that allows
	/// deactivation. With UI, a dialog is shown for every activation limit and any non-Success
	/// result aborts. Without UI, the limits go through two passes. On success the license is saved
	/// as no longer pending and evicted from the cache.
	/// </summary>
	private static SecureLicense processDeactivation(SecureLicenseContext context, Object[] _params)
	{
		context.isInitialized = true;
		context.GetOptions().SetAllowed(false);

		SecureLicense actLicense = _params[0] as SecureLicense;
		SecureLicenseContext.LogWithFlag(true, StringTable.Get(-510184859), new object[] { SecureLicense.Describe(actLicense), actLicense.GetLicenseFile().GetLocation() });

		Limit[] actLimits;
		bool isActivatable;
		List<string> productIDs = _params[1] as List<string>;
		actLimits = actLicense.GetLimits().FindLimits(typeof(ActivationLimit), true);

		// FindLimits may return null or an empty array; either means there is nothing to
		// deactivate.
		if (actLimits == null || actLimits.Length == 0)
			return null;

		isActivatable = false;
		foreach (ActivationLimit actLimit in actLimits)
			isActivatable |= actLimit.HasProfileKeys() && actLimit.GetCanDeactivate();

		context.LogMessage(StringTable.Get(-510184883), new object[] { isActivatable });

		if (!isActivatable)
			return null;

		context.SetCurrentLicense(actLicense);

		if (context.CanShowUi())
		{
			foreach (ActivationLimit actLimit in actLimits)
			{
				context.LogMessage(StringTable.Get(-510181959), new object[] { actLimit });
				if (context.ShowLimitDialog((ILicenseLimit)actLimit, StringTable.Get(-510153312)) != ActionResult.Success)
				{
					context.LogMessage(StringTable.Get(-510181992), new object[0]);
					return null;
				}
			}
		}
		else
		{
			// The first pass runs every eligible limit with CheckPermission and the second with
			// Commit. A refusal in the first pass therefore stops before anything is committed,
			// but a failure in the commit pass leaves limits committed earlier in that pass as
			// they are.
			DeactivationPhase action = DeactivationPhase.CheckPermission;

			for (int i = 0; i < 2; i++)
			{
				foreach (ActivationLimit actLimit in actLimits)
				{
					if (actLimit.HasProfileKeys() && actLimit.GetCanDeactivate())
					{
						context.LogMessage(StringTable.Get(-510181895), new object[] { actLimit, action });
						if (actLimit.Deactivate(context, true, action) != ValidationResult.Valid)
						{
							context.LogMessage(StringTable.Get(-510182106), new object[0]);
							return null;
						}
					}
				}
				action = DeactivationPhase.Commit;
			}
		}

		// The pending flag is cleared and the file saved before the cache is flushed, so no stale
		// cached copy of the deactivated license survives.
		actLicense.SetPending(false);
		actLicense.GetLicenseFile().Save(true, true);
		InvalidateLicense(actLicense);
		productIDs.AddRange((IEnumerable<string>)context.activationCodes.Values);
		context.LogMessage(StringTable.Get(-510182141), new object[0]);

		return actLicense;
	}

	/// <summary>
	/// Returns null for a null license or one that fails CheckLicense. Otherwise the license is
	/// cached under a product key and its limits are committed. contextKey is the context object's
	/// assembly key when that object's type differs from the target type, and is otherwise null,
	/// which concatenates as empty.
	/// </summary>
	private static SecureLicense LoadCoreLicense(SecureLicenseContext context, SecureLicense license)
	{
		string contextKey = null, productKey = null;

		if (license == null)
			return null;

		context.LogMessage(StringTable.Get(-510182043), new object[] { SecureLicense.Describe(license), license.GetLicenseFile().GetLocation() });

		if (CheckLicense(context, license) != ValidationResult.Valid)
			return null;

		contextKey = context.GetContextObject() != null && context.GetContextObject().GetType() != context.GetTargetType() ? AssemblyNameHelper.GetAssemblyKey(context.GetContextObject().GetType().Assembly) : null;

		// A license with no product codes, or one carrying the specific code checked here, is
		// cached for the whole target assembly (assembly key plus suffix); otherwise it is cached
		// for the type's full name. Example: target Ns.Grid, no context object, product codes that
		// do not match, giving the key "Ns.Grid". getValidatedCachedLicense rebuilds both forms,
		// so the two must stay in step.
		if (license.GetProductCodes().Contains(StringTable.Get(-510160857)) || license.GetProductCodes().Count == 0)
			productKey = contextKey + AssemblyNameHelper.GetAssemblyKey(context.GetTargetType().Assembly) + StringTable.Get(-510182066);
		else
			productKey = contextKey + context.GetTargetType().FullName;

		if (!context.GetOptions().IsSilent())
		{
			license._isCached = true;
			SecureLicense cached = _licensedInstances[productKey] as SecureLicense;
			// An earlier cached license is disposed only when it is a different object from a
			// different license file; licenses sharing one file are left alone.
			if (cached != null && (object)cached != (object)license && (object)cached.GetLicenseFile() != (object)license.GetLicenseFile())
			{
				cached.Dispose();
			}

			if ((object)cached != (object)license)
			{
				_licensedInstances[productKey] = license;
				license.GetLimits().Commit();
			}
		}

		// At design time the validated key is recorded against the target type through the
		// context.
		if (context.UsageMode == System.ComponentModel.LicenseUsageMode.Designtime)
			context.SetSavedLicenseKey(context.GetTargetType(), license.GetLicenseKey());

		license.GetLimits().Commit();
		context.VerifyLicense(license.GetLicenseFile());

		return license;
	}

	/// <summary>
	/// The license is the context's current license only while this runs; the finally block clears
	/// it even when an exception propagates, since nothing is caught here. Limits are reset before
	/// validation so state from an earlier check does not leak in. A sandboxed license must pass
	/// Verify with its key before its limits are checked.
	/// </summary>
	private static ValidationResult CheckLicense(SecureLicenseContext context, SecureLicense secureLicense)
	{
		context.SetCurrentLicense(secureLicense);
		ValidationRecord validatevent;
		ValidationResult result;
		try
		{
			validatevent = new ValidationRecord(StringTable.Get(-510182057), secureLicense, null, ErrorSeverity.High, new object[0]);
			if (!secureLicense.IsLoaded())
				((ILicenseAware)secureLicense).Reinitialize();
			context.SetActiveLicense(secureLicense);
			secureLicense.GetLimits().Reset();
			if (secureLicense.IsSandboxed() && !secureLicense.Verify(context, secureLicense.GetKey()))
			{
				result = ValidationResult.Invalid;
			}
			else
			{
				ValidationResult limitsResult = secureLicense.GetLimits().Validate(context);
				// A failing limits result is returned as is, for example Retry, and
				// resultOfCachedLicense reacts to Retry by trying again.
				if (limitsResult != ValidationResult.Valid)
				{
					context.LogValidationFailure(validatevent);
					result = limitsResult;
				}
				else
				{
					// Only a fully valid license is finalized and verified, and only then are the
					// context's pending requests started.
					secureLicense.FinalizeValidation();
					secureLicense.Verify(context, false);
					context.StartPendingRequests();
					result = ValidationResult.Valid;
				}
			}
		}
		finally
		{
			context.SetCurrentLicense(null);
		}

		return result;
	}

	/// <summary>
	/// Builds the ordered, de-duplicated list of folders processLicense scans; earlier entries win.
	/// The order is: folders from the options, the AppDomain license file's folder, designer
	/// project folders found by reflection, design-time assembly paths, the target and entry
	/// assembly folders, the AppDomain base, relative and private paths, and the executing
	/// directory. AddToFolders drops folders that are missing, blank, wildcarded or under the temp
	/// path.
	/// </summary>
	private static StringCollection GetLicenseFolders(SecureLicenseContext context)
	{
		if (context == null)
			throw new ArgumentNullException(StringTable.Get(-510182239));

		Type type = context.GetTargetType();
		StringCollection folders = new StringCollection();

		if (context.GetOptions().GetFeatureArray() != null && context.GetOptions().GetFeatureArray().Length != 0)
		{
			foreach (string cfgLoc in context.GetOptions().GetFeatureArray())
				AddToFolders(folders, cfgLoc);
		}

		if (AppDomain.CurrentDomain.SetupInformation.LicenseFile != null)
			AddToFolders(folders, Path.GetDirectoryName(AppDomain.CurrentDomain.SetupInformation.LicenseFile));

		object projectProperties = null;
		string projectFile = null;
		string outputFolder = null;
		string intermediateFolder = null;

		// Every reflective lookup of designer, project and configuration objects sits inside this
		// try, so any member that is missing or fails just leaves its folders out.
		try
		{
			object windowsFormsDesignerHost = context.GetService(System.Type.GetType(StringTable.Get(-510182220)));
			if (windowsFormsDesignerHost != null)
			{
				object prop = windowsFormsDesignerHost.GetType().InvokeMember(StringTable.Get(-510182163), BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.GetProperty, null, windowsFormsDesignerHost, null);
				if (prop != null)
				{
					string folder = prop.GetType().InvokeMember(StringTable.Get(-510182368), BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.InvokeMethod, null, prop, null) as string;
					AddToFolders(folders, folder);
					AddToFolders(folders, Path.Combine(folder, StringTable.Get(-510182375)));
				}
			}

			object serviceProvider = context.GetService(typeof(System.ComponentModel.Design.ITypeResolutionService));
			if (serviceProvider != null)
			{
				// Service types whose name ends with a particular suffix are unwrapped through a
				// non-public field first, and the project properties are read from the unwrapped
				// object.
				if (serviceProvider.GetType().Name.EndsWith(StringTable.Get(-510182289)))
				{
					serviceProvider = serviceProvider.GetType().InvokeMember(StringTable.Get(-510182328), BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.GetField, null, serviceProvider, new object[0]);
				}

				try
				{
					projectProperties = serviceProvider.GetType().InvokeMember(StringTable.Get(-510181468), BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.GetProperty, null, serviceProvider, new object[0]);
				}
				catch { }

				if (projectProperties != null)
				{
					projectFile = projectProperties.GetType().InvokeMember(StringTable.Get(-510181450), BindingFlags.Instance | BindingFlags.Public | BindingFlags.GetProperty, null, projectProperties, new object[0]) as string;
					object configSystemProperty = projectProperties.GetType().InvokeMember(StringTable.Get(-510181447), BindingFlags.Instance | BindingFlags.Public | BindingFlags.GetProperty, null, projectProperties, new object[0]);
					if (configSystemProperty != null)
					{
						object configurationManager = configSystemProperty.GetType().InvokeMember(StringTable.Get(-510181476), BindingFlags.Instance | BindingFlags.Public | BindingFlags.GetProperty, null, configSystemProperty, new object[0]);
						if (configurationManager != null)
						{
							object configurationObject = configurationManager.GetType().InvokeMember(StringTable.Get(-510143341), BindingFlags.Instance | BindingFlags.Public | BindingFlags.GetProperty, null, configurationManager, new object[0]);
							if (configurationObject != null)
							{
								// The same configuration object is asked twice with two different
								// arguments, yielding an output folder and an intermediate folder.
								// Both are later resolved against the project file's directory.
								object designerConfigFile = configurationObject.GetType().InvokeMember(StringTable.Get(-510181390), BindingFlags.Instance | BindingFlags.Public | BindingFlags.InvokeMethod, null, configurationObject, new object[] { StringTable.Get(-510181383) });
								if (designerConfigFile != null)
								{
									outputFolder = designerConfigFile.GetType().InvokeMember(StringTable.Get(-510132585), BindingFlags.Instance | BindingFlags.Public | BindingFlags.GetProperty, null, designerConfigFile, new object[0]) as string;
								}

								designerConfigFile = configurationObject.GetType().InvokeMember(StringTable.Get(-510181390), BindingFlags.Instance | BindingFlags.Public | BindingFlags.InvokeMethod, null, configurationObject, new object[] { StringTable.Get(-510181418) });
								if (designerConfigFile != null)
								{
									intermediateFolder = designerConfigFile.GetType().InvokeMember(StringTable.Get(-510132585), BindingFlags.Instance | BindingFlags.Public | BindingFlags.GetProperty, null, designerConfigFile, new object[0]) as string;
								}
							}
						}
					}
				}
			}

			if (projectFile != null)
			{
				AddToFolders(folders, Path.GetDirectoryName(projectFile));
				AddToFolders(folders, Path.Combine(Path.GetDirectoryName(projectFile), StringTable.Get(-510181590)));
				if (outputFolder != null && outputFolder.Length > 0)
					AddToFolders(folders, Path.Combine(Path.GetDirectoryName(projectFile), outputFolder));
				if (intermediateFolder != null && intermediateFolder.Length > 0)
					AddToFolders(folders, Path.Combine(Path.GetDirectoryName(projectFile), intermediateFolder));
			}
		}
		catch (System.Exception) { }

		// At design time the type resolution service reports where the target, entry and calling
		// assemblies are loaded from, which can differ from their runtime locations.
		if (context != null && context.UsageMode == System.ComponentModel.LicenseUsageMode.Designtime)
		{
			System.ComponentModel.Design.ITypeResolutionService controlResolver = context.GetService(typeof(System.ComponentModel.Design.ITypeResolutionService)) as System.ComponentModel.Design.ITypeResolutionService;
			if (controlResolver != null)
			{
				AddToFolders(folders, Path.GetDirectoryName(controlResolver.GetPathOfAssembly(type.Assembly.GetName())));
				if (Assembly.GetEntryAssembly() != null)
					AddToFolders(folders, Path.GetDirectoryName(controlResolver.GetPathOfAssembly(Assembly.GetEntryAssembly().GetName())));
				if (Assembly.GetCallingAssembly() != null)
					AddToFolders(folders, Path.GetDirectoryName(controlResolver.GetPathOfAssembly(Assembly.GetCallingAssembly().GetName())));
			}
		}

		// Dynamic assemblies are skipped because Assembly.CodeBase throws NotSupportedException
		// for them, and AsmLocation depends on CodeBase. Assemblies whose runtime type has a
		// particular name are skipped for the same reason.
		if (type != null && !(type.Assembly is System.Reflection.Emit.AssemblyBuilder) && type.Assembly.GetType().Name != StringTable.Get(-510164872))
			AddToFolders(folders, Path.GetDirectoryName(AsmLocation(type.Assembly)));

		if (Assembly.GetEntryAssembly() != null)
			AddToFolders(folders, Path.GetDirectoryName(AsmLocation(Assembly.GetEntryAssembly())));

		AppDomain currentDomain = AppDomain.CurrentDomain;

		AddToFolders(folders, currentDomain.BaseDirectory);

		AddToFolders(folders, currentDomain.RelativeSearchPath);

		AddToFolders(folders, currentDomain.SetupInformation.ApplicationBase);

		// Private bin paths are semicolon-separated. Each entry is trimmed, and relative entries
		// resolve against the AppDomain base directory inside AddToFolders.
		if (currentDomain.SetupInformation.PrivateBinPath != null)
		{
			string[] privatePath = currentDomain.SetupInformation.PrivateBinPath.Split(';');
			foreach (string path in privatePath)
				AddToFolders(folders, path.Trim());
		}

		if (currentDomain.SetupInformation.PrivateBinPathProbe != null)
		{
			string[] privatePath = currentDomain.SetupInformation.PrivateBinPathProbe.Split(';');
			foreach (string path in privatePath)
				AddToFolders(folders, path.Trim());
		}

		AddToFolders(folders, AppDataPaths.GetExecutingDirectory());

		return folders;
	}

	/// <summary>
	/// With settingsOverride false and a settings list, licenses that can be used now or are
	/// deferred, and are not activation-only, are set aside in settings; every other license is
	/// validated at once. With settingsOverride true, deferred non-activation-only licenses are
	/// held back and validated only after all other licenses have failed. Example: first pass over
	/// A (usable) and B (not usable, not deferred) validates B and stores A; if B fails, the
	/// caller's second pass validates A.
	/// </summary>
	private static SecureLicense getValidatedLicense(SecureLicenseContext context, ICollection licenses, bool settingsOverride, ArrayList settings)
	{
		if (context.IsCompleted())
			return null;

		SecureLicenseCollection coll = licenses as SecureLicenseCollection;

		LicenseFile cfgLicFile;
		StringCollection visitedConfigs;
		string localCfgFile;
		ArrayList availableLicenses = new ArrayList();
		context.SetCurrentLicense(null);

		// The context's state table records each license file location already examined, so no
		// file is checked twice in one validation; tryLicense clears this record to allow a fresh
		// pass.
		visitedConfigs = context.GetStateTable()[StringTable.Get(-510181608)] as StringCollection;
		if (visitedConfigs == null)
		{
			visitedConfigs = new StringCollection();
			context.GetStateTable()[StringTable.Get(-510181608)] = visitedConfigs;
		}

		if (coll != null)
		{
			context.LogMessage(StringTable.Get(-510181520), new object[] { coll._licenseFile._location });
			if (visitedConfigs.Contains(coll._licenseFile._location))
			{ // prevent double checking
				return null;
			}

			visitedConfigs.Add(coll._licenseFile._location);
			context.AddLicenseFile(coll.GetLicenseFile());
			// A license file may name an update location. If that file exists it is loaded; if
			// not, processing continues only when the path ends with a particular extension, and
			// then the target type's embedded license file is used.
			localCfgFile = coll.GetLicenseFile().GetUpdateLocation();
			if (localCfgFile != null)
			{
				context.LogMessage(StringTable.Get(-510181550), new object[] { localCfgFile });
				try
				{
					cfgLicFile = null;
					if (!File.Exists(localCfgFile))
					{
						if (!localCfgFile.EndsWith(StringTable.Get(-510181705)))
							return null;
						cfgLicFile = LoadLicenseFile(context.GetTargetType());
					}
					else
						cfgLicFile = new LicenseFile(localCfgFile, false);

					// A missing, foreign (different id) or newer update file is logged. A non-null
					// one then replaces the collection being checked, subject to the same
					// visited-location check. A matching file that is not newer is disposed and
					// the original collection kept.
					if (cfgLicFile == null || cfgLicFile.GetId() != coll.GetLicenseFile().GetId() || cfgLicFile.GetVersion() > coll.GetLicenseFile().GetVersion())
					{
						context.LogValidationFailure(StringTable.Get(-510181701), cfgLicFile, null, ErrorSeverity.Low, new object[] { localCfgFile });
						if (cfgLicFile != null)
						{
							coll = cfgLicFile.GetLicenses();
							if (visitedConfigs.Contains(coll._licenseFile._location))
								return null;

							visitedConfigs.Add(coll._licenseFile._location);
						}
					}
					else
						cfgLicFile.Dispose();
				}
				catch (System.Exception ex)
				{
					context.LogValidationFailure(null, coll, ex, ErrorSeverity.High, new object[0]);
					return null;
				}
			}

			// Only licenses meant for the target type's full name are considered; when the file
			// has none, the failure is logged and null returned.
			licenses = coll.GetLicenseFile().GetLicensesForType(context.GetTargetType().FullName);
			if (licenses.Count == 0)
			{
				context.LogValidationFailure(StringTable.Get(-510141705), coll, null, ErrorSeverity.Low, new object[] { context.GetTargetType().FullName, coll.GetLicenseFile().GetSourceName() });
				return null;
			}
		}

		foreach (SecureLicense _license in licenses)
		{
			if (context.IsCompleted())
				return null;

			if (!_license.IsDisposed())
			{
				context.SetCurrentLicense(null);
				ActivationOutcome preContext = context.ValidateLicense(_license);
				if (preContext != ActivationOutcome.Allowed)
				{
					if (preContext == ActivationOutcome.Denied)
						context.LogValidationFailure(StringTable.Get(-510181741), _license, null, ErrorSeverity.High, new object[] { _license.GetProductId(), _license.GetLicenseFile().GetSourceName() });
					else
						context.LogValidationFailure(StringTable.Get(-510181656), _license, null, ErrorSeverity.Low, new object[] { context.GetTargetType().FullName, _license.GetLicenseFile().GetSourceName() });
				}
				else if (context.VerifyLicense(_license))
				{
					if (_license.IsDeferred())
					{
						// Deferred licenses are refused in a shared environment or when the
						// options ask for a perpetual license.
						if (AppDataPaths.IsSharedEnvironment() || context.GetOptions().IsPerpetual())
						{
							context.LogValidationFailure(StringTable.Get(-510181695), _license, null, ErrorSeverity.Low, new object[] { _license, _license.GetLicenseFile().GetSourceName() });
							continue;
						}
					}

					// The && binds tighter than ||, so the test reads (usable now and not in
					// override mode) or deferred.
					if (_license.CanUse(context) && !settingsOverride || _license.IsDeferred())
					{
						if (settings != null && !_license.IsActivationOnly())
						{
							if (settingsOverride && _license.IsDeferred())
							{
								availableLicenses.Add(_license);
								continue;
							}

							settings.Add(_license);
							continue;
						}
					}

					if (_license.IsDeferred() && settingsOverride && !_license.IsActivationOnly())
						availableLicenses.Add(_license);
					else
					{
						SecureLicense resultLicense = resultOfCachedLicense(_license, context, true);
						if (resultLicense != null)
							return resultLicense;
					}
				}
			}
		}

		// Held-back deferred licenses are tried last, stopping early if the context becomes
		// completed.
		if (settingsOverride && availableLicenses.Count > 0)
		{
			foreach (SecureLicense availableLicense in availableLicenses)
			{
				if (context.IsCompleted())
					break;

				SecureLicense resultLicense = resultOfCachedLicense(availableLicense, context, true);
				if (resultLicense != null)
					return resultLicense;
			}
		}

		context.SetCurrentLicense(null);

		return null;
	}

	/// <summary>
	/// Returns the license only when it validates as Valid and the context's native hook check
	/// passed; otherwise it may retry through tryLicense, or return null. Licenses the context
	/// already holds, and disposed licenses, are skipped. Exceptions are logged and produce null.
	/// </summary>
	private static SecureLicense resultOfCachedLicense(SecureLicense license, SecureLicenseContext context, bool prevalidated)
	{
		bool setValidationKey = false;
		SecureLicense cachedLicense = null;
		ValidationResult info;

		try
		{
			if (context.ContainsLicense(license))
				return null;
			if (license.IsDisposed())
				return null;

			context.SetCurrentLicense(license);

			bool resultLicenseFactorTest = context.CheckNativeHooks();
			// Licenses that getValidatedLicense already checked with context.ValidateLicense skip
			// the check here; tryLicense passes false so they are checked again.
			if (!prevalidated)
			{
				ActivationOutcome preContext = context.ValidateLicense(license);
				if (preContext != ActivationOutcome.Allowed)
				{
					if (preContext == ActivationOutcome.Denied)
						context.LogValidationFailure(StringTable.Get(-510181741), license, null, ErrorSeverity.High, new object[] { license.GetProductId(), license.GetLicenseFile().GetSourceName() });
					else
						context.LogValidationFailure(StringTable.Get(-510181656), license, null, ErrorSeverity.Low, new object[] { context.GetTargetType().FullName, license.GetLicenseFile().GetSourceName() });
					return null;
				}
			}

			// An optional binding delegate in the options can veto a license before its full
			// validation runs.
			if (context.GetOptions().GetBinding() != null && !context.GetOptions().GetBinding().Invoke(license, context))
				return null;

			// The flag records that permissions were suspended, so the finally block resumes them
			// only in that case and never on an early return.
			setValidationKey = true;
			context.GetOptions().GetPermissions().Suspend();

			info = license.Validate(context);

			if (info == ValidationResult.Valid && resultLicenseFactorTest)
			{
				cachedLicense = license;
				return license;
			}

			// A license file attached to the context, or a Retry result, sends validation back
			// through tryLicense, whose counter bounds this recursion.
			if (context.licenseFile != null || info == ValidationResult.Retry)
				return tryLicense(context);
		}
		catch (System.Exception ex)
		{
			context.LogMessage(ex.ToString(), new object[0]);
			context.LogValidationFailure(StringTable.Get(-510157304), license, ex, ErrorSeverity.High, new object[0]);
		}
		finally
		{
			context.SetCurrentLicense(null);
			if (setValidationKey)
				context.GetOptions().GetPermissions().Resume();
			// Runs on every exit, including success. The first limit that locks the context makes
			// it read-only; for a website-specific license the context is also marked completed,
			// which stops the search in processLicense and getValidatedLicense.
			if (!context.IsReadOnly() || (license.IsWebsiteSpecific() && cachedLicense == null))
			{
				Limit[] globalLimits = license.GetLimits().FindLimits(typeof(ILicenseLimit), true);
				if (globalLimits != null)
				{
					foreach (Limit globalLimit in globalLimits)
					{
						if (((ILicenseLimit)globalLimit).LocksContext())
						{
							context.MarkReadOnly(true);
							if (!license.IsWebsiteSpecific())
								break;
							context.SetCompleted(true);
							break;
						}
					}
				}
			}
		}

		return null;
	}

	/// <summary>
	/// Each call bumps the context's counter; once it exceeds 6 a LicenseException ends the retry
	/// chain. Example: a counter at 6 becomes 7 and throws. Completion is cleared and the
	/// visited-file record removed so the same files can be checked again.
	/// </summary>
	private static SecureLicense tryLicense(SecureLicenseContext context)
	{
		SecureLicenseContext current = context;
		int retry = current.GetExitCode();
		current.SetExitCode(retry + 1);

		if (context.GetExitCode() > 6) // stop infinite loop
			throw new LicenseException(StringTable.Get(-510181665));

		context.SetCompleted(false);
		context.GetStateTable().Remove(StringTable.Get(-510181608));

		// With no active license and no license file, the current license is validated again in
		// full. Otherwise the active license is taken (and cleared so it is not reused), or the
		// context's license file goes through the two-pass lookup and is saved when a license is
		// found.
		if (context.activeLicense == null && context.licenseFile == null)
		{
			return resultOfCachedLicense(context.GetCurrentLicense(), context, false);
		}
		else
		{
			if (context.activeLicense != null)
			{
				SecureLicense lic = context.activeLicense;
				context.activeLicense = null;

				if (lic.IsSandboxed())
				{
					// A sandboxed license is revalidated with the hidden option turned off, and
					// the finally block restores the previous value.
					bool cur = context.GetOptions().IsHidden();
					try { context.GetOptions().SetHidden(false); return resultOfCachedLicense(lic, context, false); }
					finally { context.GetOptions().SetHidden(cur); }
				}
				else
					return resultOfCachedLicense(lic, context, false);
			}
			else
			{
				ArrayList settings = new ArrayList();
				LicenseFile licFile = context.licenseFile;
				SecureLicense license = getValidatedLicense(context, licFile.GetLicenses(), false, settings);
				if (license == null)
					license = getValidatedLicense(context, settings, true, null);

				if (license != null)
					license.GetLicenseFile().Save(context, true);

				return license;
			}
		}
	}

	/// <summary>
	/// Retries validation and then caches the result; a null result passes through as null.
	/// </summary>
	internal static SecureLicense ResolveAndCacheLicense(SecureLicenseContext context)
	{
		SecureLicense license = tryLicense(context);
		return LoadCoreLicense(context, license);
	}

	#endregion

	#region Dependent Methods

	/// <summary>
	/// Reads the license file embedded as a resource in the type's assembly, returning null when
	/// there is none. It then looks for a copy next to the assembly (on disk, in storage, or at its
	/// config path) and returns that copy when the embedded version is not newer. Example: embedded
	/// 3 and disk 3 gives the disk copy; embedded 4 and disk 3 gives the embedded one.
	/// </summary>
	public static LicenseFile LoadLicenseFile(Type type)
	{
		string nonLocalFilePath;
		Stream dlr;
		LicenseFile cachedLicense;
		System.ComponentModel.Design.ITypeResolutionService resolver;
		string assemblyLocation;
		LicenseFile cachedPrimaryCoreLicense;
		string effectiveFilePath, servedAssemblyName;
		dlr = CryptoHelper.OpenResourceStream(type, StringTable.Get(-510181837), out servedAssemblyName);
		try
		{
			if (dlr != null)
			{
				cachedLicense = new LicenseFile();
				cachedLicense.LoadFrom(dlr);
				cachedLicense.Initialize();

				effectiveFilePath = null;
				// At design time the resolver's path for the assembly is used to build the file
				// path; otherwise the assembly's own location plus the extension is used.
				if (System.ComponentModel.LicenseManager.CurrentContext != null)
				{
					resolver = System.ComponentModel.LicenseManager.CurrentContext.GetService(typeof(System.ComponentModel.Design.ITypeResolutionService)) as System.ComponentModel.Design.ITypeResolutionService;
					if (resolver != null)
					{
						assemblyLocation = resolver.GetPathOfAssembly(type.Assembly.GetName());
						if (assemblyLocation != null)
							effectiveFilePath = Path.Combine(assemblyLocation, type.Assembly.GetName().Name + StringTable.Get(-510181705));
					}
				}

				if (effectiveFilePath == null)
					effectiveFilePath = AsmLocation(type.Assembly) + StringTable.Get(-510181705);

				cachedLicense._location = effectiveFilePath;
				nonLocalFilePath = LicenseFile.GetConfigPath(effectiveFilePath);
				if (File.Exists(effectiveFilePath) || LicenseFile.ExistsInStorage(effectiveFilePath) || File.Exists(nonLocalFilePath))
				{
					cachedPrimaryCoreLicense = new LicenseFile(effectiveFilePath, true);
					cachedPrimaryCoreLicense.Initialize();
					if (cachedLicense.GetVersion() <= cachedPrimaryCoreLicense.GetVersion())
						return cachedPrimaryCoreLicense;
				}

				return cachedLicense;
			}
		}
		finally
		{
			// The resource stream is disposed on every path, including exceptions, once the file
			// has read it.
			if (dlr != null)
				dlr.Dispose();
		}

		return null;
	}

	/// <summary>
	/// Finds the first assembly on the creation trace that is neither this library, mscorlib, one
	/// of three name prefixes, nor the target's assembly. It reads a config map embedded in that
	/// assembly and validates the entry for the target type. Unknown frames and dynamic assemblies
	/// end the search with null. If every frame is skipped, the last frame's assembly is used. The
	/// finally block logs a failure whenever no license results, including early returns.
	/// </summary>
	private static SecureLicense LoadLicenseFilesBasedOnBaseDir(SecureLicenseContext context, ArrayList settings)
	{
		if (context == null)
			return null;

		Guard.NotNull(settings, StringTable.Get(-510181887));

		Assembly currentMainAssembly = null;
		SecureLicense license = null;
		Hashtable keyToConfigMap = null;
		int i;
		Stream lic;
		MethodBase method;
		string asmFullName;
		StackTrace trace = context.GetCreationTrace();

		try
		{
			System.Type type;
			for (i = 0; i < trace.FrameCount; i++)
			{
				method = trace.GetFrame(i).GetMethod();
				if (method == null)
					return null;

				type = method.DeclaringType;
				if (type == null || type.Assembly == null)
					return null;

				currentMainAssembly = method.DeclaringType.Assembly;
				if (currentMainAssembly == typeof(SecureLicense).Assembly || currentMainAssembly == typeof(object).Assembly)
					continue;
				else if (currentMainAssembly is System.Reflection.Emit.AssemblyBuilder || currentMainAssembly.GetType().Name == StringTable.Get(-510164872))
					return null;
				asmFullName = currentMainAssembly.FullName;
				if (asmFullName.StartsWith(StringTable.Get(-510181859)) || asmFullName.StartsWith(StringTable.Get(-510164934)) || asmFullName.StartsWith(StringTable.Get(-510181777)) || (currentMainAssembly == context.GetTargetType().Assembly))
					continue;
				else
					break;
			}

			if (currentMainAssembly == null)
				return null;

			// The resource name and the map's expected owner name both come from the file-name
			// part of the CodeBase, after unescaping.
			string assemblyFile = Uri.UnescapeDataString(currentMainAssembly.CodeBase.Substring(currentMainAssembly.CodeBase.LastIndexOf('/') + 1));

			object oConfigFile = _licensedAssemblies[currentMainAssembly.CodeBase];

			keyToConfigMap = oConfigFile as Hashtable;

			if (keyToConfigMap == null)
			{
				// A non-Hashtable cached value is the "no map" marker, so the resource is not read
				// again.
				if (oConfigFile != null)
					return null;

				lock (SyncRoot)
				{
					lic = currentMainAssembly.GetManifestResourceStream(assemblyFile + StringTable.Get(-510181775));
					try
					{
						if (lic == null)
						{
							_licensedAssemblies[currentMainAssembly.CodeBase] = new object();
							return null;
						}

						// The owner name is upper-cased with the invariant culture because
						// ReadConfigMap compares it exactly against the stored name.
						keyToConfigMap = ReadConfigMap(lic, assemblyFile.ToUpper(System.Globalization.CultureInfo.InvariantCulture));
						_licensedAssemblies[currentMainAssembly.CodeBase] = keyToConfigMap ?? new object();
					}
					finally
					{
						if (lic != null)
							lic.Dispose();
					}

					if (keyToConfigMap == null)
					{
						return null;
					}
				}
			}

			// An exact match on the assembly-qualified name is tried first; otherwise a match
			// ignoring the version part.
			string configText = keyToConfigMap[context.GetTargetType().AssemblyQualifiedName] as string;

			if (configText == null)
			{
				configText = FindConfigIgnoringVersion(keyToConfigMap, context.GetTargetType().AssemblyQualifiedName);
			}

			if (configText == null)
			{
				return null;
			}

			LicenseFile cachedLicense = new LicenseFile();
			cachedLicense.LoadFromText(configText);

			// The location combines the assembly path, a suffix and a stable hash of the type
			// name, giving each target type its own persisted copy. If that copy exists, the file
			// is initialized from it.
			cachedLicense._location = AsmLocation(currentMainAssembly) + StringTable.Get(-510181823) + ByteEncoder.GetStableHash(context.GetTargetType().AssemblyQualifiedName).ToString(StringTable.Get(-510135669), System.Globalization.CultureInfo.InvariantCulture);

			if (File.Exists(cachedLicense.GetLocation()) || LicenseFile.ExistsInStorage(cachedLicense.GetLocation()))
				cachedLicense.Initialize(cachedLicense.GetLocation(), true);
			else
				cachedLicense.Initialize();

			license = getValidatedLicense(context, cachedLicense.GetLicenses(), false, settings);
		}
		finally
		{
			if (license == null)
				context.LogValidationFailure(StringTable.Get(-510181794), null, null, ErrorSeverity.Low, new object[0]);
		}

		return license;
	}

	/// <summary>
	/// Compares case-insensitively after stripping the version from both names. When several keys
	/// match, the first in Hashtable enumeration order wins.
	/// </summary>
	private static string FindConfigIgnoringVersion(Hashtable keyToConfigMap, string name)
	{
		name = StripVersion(name);
		foreach (string key in keyToConfigMap.Keys)
		{
			if (string.Compare(StripVersion(key), name, true, System.Globalization.CultureInfo.InvariantCulture) == 0)
				return keyToConfigMap[key] as string;
		}

		return null;
	}

	/// <summary>
	/// Removes the version token together with the two characters before it, up to but not
	/// including the next comma; with no following comma it cuts the string just before those two
	/// characters. Example: token at 20 and comma at 35 gives Remove(18, 17), which keeps the
	/// comma. The token must start at index 2 or later.
	/// </summary>
	private static string StripVersion(string name)
	{
		int indexOfVersion = name.IndexOf(StringTable.Get(-510143079));
		if (indexOfVersion == -1)
			return name;

		int comma = name.IndexOf(',', indexOfVersion);

		if (comma == -1)
			return name.Substring(0, indexOfVersion - 2);

		return name.Remove(indexOfVersion - 2, comma - indexOfVersion + 2);
	}

	/// <summary>
	/// The binder lets only mscorlib's Hashtable, object array and String through, by returning
	/// null so the formatter binds them itself, and throws for any other type. The payload must be
	/// an array whose first element equals the expected upper-cased name; its second element is the
	/// map.
	/// </summary>
	private static Hashtable ReadConfigMap(Stream lic, string name)
	{
		System.Runtime.Serialization.Formatters.Binary.BinaryFormatter formatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
		formatter.Binder = new ConfigMapBinder();
		object[] licenseObject = formatter.Deserialize(lic) as object[];

		if (licenseObject != null && licenseObject[0] is string && (string)licenseObject[0] == name)
			return licenseObject[1] as Hashtable;

		return null;
	}

	/// <summary>
	/// Builds two sections, environment information and then loaded assemblies. Each has a
	/// formatted heading, a separator line and a blank line before its content.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public static string BuildSupportInfo()
	{
		StringBuilder result = new StringBuilder();
		result.Append(ReportHelper.FormatMessage(StringTable.Get(-510182987), new object[0]));
		result.Append(Environment.NewLine);
		result.Append(StringTable.Get(-510183040));
		result.Append(Environment.NewLine);
		result.Append(Environment.NewLine);
		result.Append(CryptoHelper.GetEnvironmentInfo());
		result.Append(Environment.NewLine);
		result.Append(Environment.NewLine);
		result.Append(ReportHelper.FormatMessage(StringTable.Get(-510182919), new object[0]));
		result.Append(Environment.NewLine);
		result.Append(StringTable.Get(-510183040));
		result.Append(Environment.NewLine);
		result.Append(Environment.NewLine);
		result.Append(CryptoHelper.GetLoadedAssemblies());
		return result.ToString();
	}

	#endregion

	#region Cache Handling Methods
	/// <summary>
	/// If SyncRoot is held elsewhere (for example during a validation), clearing is dispatched
	/// through delegate BeginInvoke so this caller, such as a shutdown handler, does not block.
	/// Monitor.TryEnter succeeds for a thread that already holds the lock, so that thread clears
	/// synchronously.
	/// </summary>
	public static void DisposeCachedLicenses()
	{
		if (!Monitor.TryEnter(SyncRoot))
		{
			new System.Windows.Forms.MethodInvoker(ClearCache).BeginInvoke(null, null);
			return;
		}
		else
			Monitor.Exit(SyncRoot);

		ClearCache();
	}

	/// <summary>
	/// Entries are copied and removed under the lock, then disposed; DisposeCache takes the lock
	/// again for the disposal itself.
	/// </summary>
	private static void ClearCache()
	{
		ArrayList cache = new ArrayList();
		lock (SyncRoot)
		{
			cache.AddRange(_licensedInstances);
			_licensedInstances.Clear();
		}

		DisposeCache(cache);
	}

	/// <summary>
	/// Same deferral pattern as DisposeCachedLicenses, for one type's entries.
	/// </summary>
	public static void InvalidateType(Type type)
	{
		if (!Monitor.TryEnter(SyncRoot))
		{
			new TypeAction(FlushTypeCache).BeginInvoke(type, null, null);
			return;
		}
		else
			Monitor.Exit(SyncRoot);

		FlushTypeCache(type);
	}

	/// <summary>
	/// Matches keys starting with the type name, with the assembly key plus type name, or with the
	/// assembly key twice plus the assembly-wide suffix. Matches are collected first and removed
	/// afterwards, because a Hashtable cannot be changed while it is being enumerated.
	/// </summary>
	private static void FlushTypeCache(Type type)
	{
		if (type == null)
			return;

		string shortPath = AssemblyNameHelper.GetAssemblyKey(type.Assembly);
		string fullPath = shortPath + type.FullName;
		string assemblyPath = shortPath + shortPath + StringTable.Get(-510182066);
		string checkFullType = type.FullName;

		ArrayList cache = new ArrayList();
		lock (SyncRoot)
		{
			string productKey;
			foreach (DictionaryEntry p in _licensedInstances)
			{
				productKey = p.Key as string;
				if (productKey.StartsWith(checkFullType) || productKey.StartsWith(fullPath) || productKey.StartsWith(assemblyPath))
					cache.Add(p);
			}

			foreach (DictionaryEntry p in cache)
				_licensedInstances.Remove(p.Key);
		}

		DisposeCache(cache);
	}

	/// <summary>
	/// Each license is marked inactive, reset, freed of its pending contexts and disposed. The
	/// waits on pending contexts run while SyncRoot is held (Monitor is re-entrant, so the inner
	/// lock does not deadlock), so validation elsewhere waits for them.
	/// </summary>
	private static void DisposeCache(ArrayList cache)
	{
		lock (SyncRoot)
		{
			SecureLicense licensePrimary;
			foreach (DictionaryEntry o in cache)
			{
				licensePrimary = o.Value as SecureLicense;
				licensePrimary.SetSessionActive(false);
				licensePrimary.ResetState();
				if (licensePrimary._pendingContexts != null)
				{
					ArrayList pendingContexts = new ArrayList();
					lock (SyncRoot)
					{
						pendingContexts.AddRange((ICollection)licensePrimary._pendingContexts);
						licensePrimary._pendingContexts.Clear();
					}
					foreach (object pending in pendingContexts)
					{
						((SecureLicenseContext)pending).WaitForRequests(10000, new ValidationRecord(StringTable.Get(-510182956), null, null, ErrorSeverity.Low, new object[0]), null);
					}
				}
				licensePrimary.Dispose();
			}
		}
	}

	/// <summary>
	/// Same deferral pattern as DisposeCachedLicenses, for one license.
	/// </summary>
	public static void InvalidateLicense(SecureLicense license)
	{
		if (!Monitor.TryEnter(SyncRoot))
		{
			new SecureLicenseAction(FlushLicenseCache).BeginInvoke(license, null, null);
			return;
		}
		else
			Monitor.Exit(SyncRoot);

		FlushLicenseCache(license);
	}

	/// <summary>
	/// Evicts entries with the same key and file location, and also every entry with the same
	/// product id, even from other files.
	/// </summary>
	private static void FlushLicenseCache(SecureLicense license)
	{
		ArrayList cache = new ArrayList();
		lock (SyncRoot)
		{
			foreach (DictionaryEntry licensePrimary in _licensedInstances)
			{
				SecureLicense lic = licensePrimary.Value as SecureLicense;
				if ((lic.GetKey() == license.GetKey() && lic.GetLicenseFile().GetLocation() == license.GetLicenseFile().GetLocation()) || lic.GetProductId() == license.GetProductId())
					cache.Add(licensePrimary);
			}

			foreach (DictionaryEntry licensePrimary in cache)
				_licensedInstances.Remove(licensePrimary.Key);
		}

		DisposeCache(cache);
	}

	/// <summary>
	/// Looks up the type-specific key first, then the assembly-wide key, using the same formulas as
	/// LoadCoreLicense. Entries that have no session or have expired are ignored, and the rest are
	/// revalidated through LoadCoreLicense. A failed revalidation or an exception uncaches,
	/// disposes and removes the entry.
	/// </summary>
	private static SecureLicense getValidatedCachedLicense(SecureLicenseContext context)
	{
		SecureLicense license = null;

		string contextKey = null, productKey = null;

		contextKey = context.GetContextObject() != null && context.GetContextObject().GetType() != context.GetTargetType() ? AssemblyNameHelper.GetAssemblyKey(context.GetContextObject().GetType().Assembly) : null;
		productKey = contextKey + context.GetTargetType().FullName;

		lock (SyncRoot)
		{
			license = _licensedInstances[productKey] as SecureLicense;
			if (license == null)
			{
				productKey = contextKey + AssemblyNameHelper.GetAssemblyKey(context.GetTargetType().Assembly) + StringTable.Get(-510182066);
				license = _licensedInstances[productKey] as SecureLicense;
			}
		}

		if (license == null || license.GetSession() == null || license.IsExpired())
			return null;

		try
		{
			SecureLicense validatedLicense = LoadCoreLicense(context, license);
			if (validatedLicense == null)
			{
				license._isCached = false;
				license.Dispose();
				_licensedInstances.Remove(productKey);
			}

			return validatedLicense;
		}
		catch
		{
			lock (SyncRoot)
			{
				license._isCached = false;
				license.Dispose();
				_licensedInstances.Remove(productKey);
			}
			return null;
		}
	}
	#endregion

	#region License Handling Register methods
	/// <summary>
	/// Both arguments are required. The list for a type name is created with a double-checked lock,
	/// and the license is inserted at the front so the most recently registered license is tried
	/// first.
	/// </summary>
	public static void RegisterLicense(System.Type type, SecureLicense license)
	{
		if (type == null)
			throw new ArgumentNullException(StringTable.Get(-510183133));
		if (license == null)
			throw new ArgumentNullException(StringTable.Get(-510183114));

		string typeName = type.FullName;
		List<SecureLicense> coll;
		if (!_keyedLicenses.TryGetValue(typeName, out coll))
		{
			lock (SyncRoot)
				if (!_keyedLicenses.TryGetValue(typeName, out coll))
				{ coll = new List<SecureLicense>(); _keyedLicenses[typeName] = coll; }
		}

		coll.Insert(0, license);
	}

	/// <summary>
	/// Registered licenses run in override mode with the caller's settings list. A miss, either no
	/// entry for the type or no valid license, is logged at low severity.
	/// </summary>
	private static SecureLicense getRegisteredLicense(SecureLicenseContext context, ArrayList availableLicenses)
	{
		if (context == null)
			throw new ArgumentNullException(StringTable.Get(-510183107));

		string key = context.GetTargetType().FullName;
		List<SecureLicense> coll;
		if (!_keyedLicenses.TryGetValue(key, out coll))
		{
			context.LogValidationFailure(StringTable.Get(-510184506), null, null, ErrorSeverity.Low, new object[] { ReportHelper.FormatMessage(StringTable.Get(-510183168), new object[0]) });
			return null;
		}

		SecureLicense result = getValidatedLicense(context, coll, true, availableLicenses);
		if (result == null)
			context.LogValidationFailure(StringTable.Get(-510184506), null, null, ErrorSeverity.Low, new object[] { ReportHelper.FormatMessage(StringTable.Get(-510183168), new object[0]) });
		return result;
	}

	/// <summary>
	/// allowExceptions is not consulted: ValidateLicense throws on its own when no license is found
	/// for an uninitialized context. The trace skips this frame.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public override System.ComponentModel.License GetLicense(System.ComponentModel.LicenseContext context, Type type, object instance, bool allowExceptions)
	{
		return CreateLicense(instance, type, null, context, new StackTrace(1, false));
	}

	public static bool IsAssemblyLicensed(Assembly assembly, string name)
	{
		return ReportHelper.GetInstance().IsLicensed(assembly, name);
	}

	/// <summary>
	/// Throws NotSupportedException for any arguments.
	/// </summary>
	public static void ThrowUnsupportedAlgorithm(Assembly assembly, CodeAlgorithm algorithm, object instance, string key, string value)
	{
		throw new NotSupportedException(StringTable.Get(-510183144));
	}
	#endregion

	#region static Utility Methods

	private static string AsmLocation(Assembly assemblyToTest)
	{
		Uri uri = new Uri(assemblyToTest.CodeBase);
		string cPath = uri.LocalPath;
		if (uri.Fragment != null)
			cPath += Uri.UnescapeDataString(uri.Fragment);
		return Path.GetFullPath(cPath);
	}

	private static void AddToFolders(StringCollection folders, string folder)
	{
		// Null, blank and wildcard paths are ignored. A path starting with the temp directory
		// (compared case-insensitively) is ignored too.
		if (folder == null || folder.Trim().Length == 0 || folder.IndexOf('*') != -1)
			return;

		try
		{
			string tempDir = Path.GetTempPath();
			if (string.Compare(folder, 0, tempDir, 0, tempDir.Length, true) == 0)
				// don't bother with files on the temp directory
				return;

			// Path.Combine returns folder unchanged when it is rooted, so only relative folders
			// are resolved against the base directory.
			string checkFolder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, folder);
			// For a path with a particular prefix, everything through the first of two marker
			// strings, plus one directly following slash, is dropped before the rest is checked.
			if (folder.StartsWith(StringTable.Get(-510181583)))
			{
				int nextSlash = folder.IndexOf(StringTable.Get(-510146113));
				if (nextSlash == -1)
					nextSlash = folder.IndexOf(StringTable.Get(-510154260));

				if (folder.Length > 1)
				{
					if (folder[nextSlash + 1] == '/' || folder[nextSlash + 1] == '\\')
						nextSlash++;
				}

				checkFolder = folder.Substring(nextSlash + 1);
			}

			if (checkFolder.IndexOf(Path.AltDirectorySeparatorChar) > -1)
				checkFolder = checkFolder.Replace(Path.AltDirectorySeparatorChar, Path.DirectorySeparatorChar);

			if (checkFolder.EndsWith(new string(Path.DirectorySeparatorChar, 1)))
				checkFolder = checkFolder.Substring(0, checkFolder.Length - 1);

			if (!Directory.Exists(checkFolder)) return;

			checkFolder = Path.GetFullPath(checkFolder);

			// Existing entries are compared case-insensitively, so each folder appears once in the
			// order first seen. Any exception, such as an invalid path, silently skips the folder.
			foreach (object obj in folders)
			{
				if (string.Compare((string)obj, checkFolder, true, System.Globalization.CultureInfo.InvariantCulture) == 0)
					return;
			}

			folders.Add(checkFolder);
		}
		catch { }
	}

	/// <summary>
	/// Lists the files matching a pattern, swapping each for its config-path variant when that
	/// exists. Isolated-storage copies are put in front with a marker prefix, replacing same-named
	/// disk entries. Only names with one of two extensions (ignoring case) are kept. Directory
	/// errors propagate to processLicense, which logs them; isolated-storage errors are ignored.
	/// </summary>
	private static StringCollection getCfgFromDir(string dir)
	{
		StringCollection files = new StringCollection();

		files.Add(Directory.GetFiles(dir, StringTable.Get(-510181627)));

		for (int i = 0; i < files.Count; i++)
		{
			string file = LicenseFile.GetConfigPath(files[i]);
			if (File.Exists(file))
				files[i] = file;
		}

		try
		{
			if (!CryptoHelper.IsIsolatedStorageRestricted())
			{
				System.IO.IsolatedStorage.IsolatedStorageFile isolatedFile = LicenseFile.GetIsolatedStorage();

				try
				{
					string isolatedCfgDir = Path.Combine(LicenseFile.GetStorageFolder(Path.GetDirectoryName(dir)), StringTable.Get(-510181627));
					if (LicenseFile.StorageFolderExists(Path.GetDirectoryName(dir)))
						foreach (string isolatedCfg in isolatedFile.GetFileNames(isolatedCfgDir))
						{
							string fileName = Path.Combine(dir, isolatedCfg);
							if (files.Contains(fileName))
								files.Remove(fileName);
							files.Insert(0, StringTable.Get(-510135949) + fileName);
						}
				}
				finally { if (isolatedFile != null) { isolatedFile.Dispose(); } }
			}
		}
		catch { }

		for (int i = 0; i < files.Count; i++)
		{
			var fileName = files[i].ToLower(System.Globalization.CultureInfo.InvariantCulture);
			if (!fileName.EndsWith(StringTable.Get(-510136076)) && !fileName.EndsWith(StringTable.Get(-510181623)))
			{
				// Stepping i back after RemoveAt keeps the loop from skipping the entry that moved
				// into the freed index.
				files.RemoveAt(i);
				i--;
			}
		}

		return files;
	}

	#endregion

	#region Nested classes

	/// <summary>
	/// One queued event: the handler list captured at queue time and the arguments ProcessQueue
	/// passes to DynamicInvoke.
	/// </summary>
	private struct QueuedCall
	{
		public SecureLicenseContext Context;
		public Delegate Handler;
		public object[] Arguments;

		public QueuedCall(SecureLicenseContext context, Delegate handler, params object[] arguments)
		{
			Context = context;
			Handler = handler;
			Arguments = arguments;
		}
	}

	private sealed partial class LicenseValidationTask : InvocationBase
	{
		private object _instance;
		private Type _type;
		private LicenseContext2 _options;
		private System.ComponentModel.LicenseContext _context;
		private StackTrace _trace;
		private object[] _args;
		private LicenseFactory _factory;
		private Exception _exception;
		private SecureLicense _license;

		/// <summary>
		/// Stores everything needed to rerun validation and asks for completion to be awaited, so
		/// ValidateLicense can read the exception or result right after Execute.
		/// </summary>
		public LicenseValidationTask(object instance, Type type, LicenseContext2 options, System.ComponentModel.LicenseContext context, StackTrace trace, LicenseFactory factory, object[] args)
		{
			_instance = instance;
			_type = type;
			_options = options;
			_context = context;
			_trace = trace;
			_args = args;
			_factory = factory;
			SetWaitForCompletion(true);
		}
	}

	/// <summary>
	/// Restricts BinaryFormatter in ReadConfigMap to the three mscorlib types a config map is made
	/// of; any other type raises SerializationException naming it.
	/// </summary>
	private sealed class ConfigMapBinder : System.Runtime.Serialization.SerializationBinder
	{
		public override Type BindToType(string assemblyName, string typeName)
		{
			if (assemblyName != null && assemblyName.StartsWith("mscorlib") && (typeName == "System.Collections.Hashtable" || typeName == "System.Object[]" || typeName == "System.String"))
				return null;

			throw new System.Runtime.Serialization.SerializationException(typeName);
		}
	}

	/// <summary>
	/// Signatures for the BeginInvoke calls that defer cache flushes, and for the factories
	/// (processLicense, processActivation, processDeactivation) that ValidateLicense runs.
	/// </summary>
	private delegate void SecureLicenseAction(SecureLicense license);
	private delegate void TypeAction(System.Type type);
	private delegate SecureLicense LicenseFactory(SecureLicenseContext context, object[] args);

	#endregion
}
