/*
 * Implements a LicenseContext that holds the state of one license check: it unpacks signing and
 * code keys from an assembly's key text, verifies licenses and typed codes, records validation
 * failures, shows license forms and calls a license server. The constructor that takes a Type
 * decodes a key header, checks its signature against an RSA key hidden in an image resource, and
 * stores the recovered keys only encrypted under a random per-instance session key. Later uses
 * decrypt a temporary copy through UnprotectKey. Failures are gathered as ValidationRecords under
 * a per-license parent record and are also written to a shared log when a registry setting turns
 * logging on. Serial, limit and activation codes all go through DecodeCode, and server calls may
 * retry, reconfigure the proxy, or replace the current license file with the one returned.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Net;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Web.Services.Protocols;
using System.Windows.Forms;
using System.Xml;
using DeployLX.Licensing.v5;
using Microsoft.Win32;

[ComVisible(false)]
internal sealed partial class SecureLicenseContext : LicenseContext, IDisposable
{
	/// <summary>
	/// The first bytes the decoded key header must start with; any mismatch makes the key-text
	/// constructor return early, leaving every key field null.
	/// </summary>
	private static readonly byte[] headerMagic = new byte[] { 88, 76, 75 };
	/// <summary>
	/// The header's packed version must equal this value exactly; an older or newer header stops
	/// key loading in the same silent way as a bad magic prefix.
	/// </summary>
	private static readonly Version minimumVersion = new Version(3, 0);
	public static readonly Version requiredVersion = minimumVersion;
	/// <summary>
	/// Set by IsLoggingEnabled when the registry logging level is exactly 2; the shown code only
	/// writes it.
	/// </summary>
	internal static bool isRegistryAlternate = false;
	/// <summary>
	/// Null until IsLoggingEnabled first reads the registry, then fixed for the rest of the
	/// process.
	/// </summary>
	private static bool? loggingEnabled = null;
	/// <summary>
	/// Raised each time the preferred log file cannot be created and a numbered fallback name is
	/// built.
	/// </summary>
	private static int logFileCounter = 0;
	/// <summary>
	/// Guards logBuffer, logFile and logFilePath, which every context in the process shares.
	/// </summary>
	private static readonly object logLock = new object();

	/// <summary>
	/// ThreadStatic, so each thread sees its own current context; SetCurrent on one thread leaves
	/// the others unchanged.
	/// </summary>
	[ThreadStatic]
	private static SecureLicenseContext current;
	/// <summary>
	/// Set to the context that last ran ValidateSecureLicense, whatever thread it ran on.
	/// </summary>
	internal static SecureLicenseContext activeInstance;
	private static string logFilePath;
	private static TextWriter logBuffer;
	private static TextWriter logFile;

	private readonly LicenseContext innerContext;
	private SecureLicense primaryLicense;
	internal SecureLicense activeLicense;
	internal LicenseFile licenseFile;
	internal bool isInitialized;
	private ValidationRecord parentRecord;
	/// <summary>
	/// The next fields are filled only by the key-text constructor. After it finishes, the xor,
	/// serial, activation and public key fields hold ciphertext under sessionKey, not the plain
	/// keys.
	/// </summary>
	private readonly byte[] keyId;
	private SuperFormTheme theme;
	private Control uiInvoker;
	private readonly byte[] publicKeyBlob;
	private readonly byte[] xorKey;
	private readonly byte[] serialKey;
	private readonly byte[] activationKey;
	private readonly byte[] headerKey;
	private readonly byte[] sessionKey;
	private string licenseCode;
	/// <summary>
	/// runtimeModeState, designModeState and trialModeState are tri-state caches: 0 means not yet
	/// asked, 1 means true, 2 means false.
	/// </summary>
	private int runtimeModeState;
	private int designModeState;
	private int trialModeState;
	private bool displayed;
	private bool suppressShow;
	private bool readOnly;
	private bool critical;
	private bool completed;
	private object contextObject;
	private Type targetType;
	private LicenseContext2 contextOptions;
	private ClientConfig clientConfig;
	private string assemblyName;
	private ValidationRecord lastValidation;
	private SecureLicense currentLicense;
	private SecureLicense fallbackLicense;
	private bool requestPending;
	private bool cancelled;
	private int exitCode;
	private StackTrace creationTrace;
	private LicenseForm form;
	private Thread checkThread;
	private Hashtable pendingRequests;
	/// <summary>
	/// Milliseconds DecodeCode sleeps before each decode; RecordFailure raises it and
	/// CompleteSuccess or a good serial resets it.
	/// </summary>
	private int badAttemptDelay;
	private DateTime lastBadAttempt;
	/// <summary>
	/// The expiry ticks placed in the first activation code built; later codes from this context
	/// reuse the same value.
	/// </summary>
	private long activationTicks;

	private readonly ArrayList ownedObjects = new ArrayList();
	private string sessionId = Guid.NewGuid().ToString(StringTable.erk(-510159603));
	private Hashtable stateTable = new Hashtable();
	private ValidationRecordCollection validationRecords = new ValidationRecordCollection();
	/// <summary>
	/// Ten slots, of which CheckNativeHooks fills the first four; slot 0 being zero means they have
	/// not been resolved yet.
	/// </summary>
	private IntPtr[] nativeHandles = new IntPtr[10];
	private ArrayList workers = new ArrayList();
	private SecureLicenseCollection licenses = new SecureLicenseCollection();
	/// <summary>
	/// Caches the last code BuildActivationCode produced for each limit.
	/// </summary>
	internal Dictionary<Limit, string> activationCodes = new Dictionary<Limit, string>();

	/// <summary>
	/// Builds a lightweight context for one license without any key material, so sessionKey stays
	/// null and VerifyLicense returns false for every license checked through it.
	/// </summary>
	internal SecureLicenseContext(SecureLicense license, SecureLicenseContext parent)
	{
		// Nothing is set unless Guard.fkd() returns true. With no parent given, the provider's
		// current context is used; if there is still none, the license itself becomes the context
		// object and SecureLicense the target type.
		if (Guard.fkd())
		{
			innerContext = LicenseManager.CurrentContext;
			if (parent == null)
				parent = SecureLicenseProvider.GetCurrentContext();
			if (parent == null)
			{
				targetType = typeof(SecureLicense);
				contextObject = license;
			}
			else
			{
				targetType = parent.targetType;
				contextObject = parent.contextObject;
			}
			currentLicense = license;
		}
	}

	/// <summary>
	/// Builds a full context for a type or instance and, when a type is known, decodes the key text
	/// into the signing and code keys. Each failure in the header checks either returns early,
	/// leaving keys null, or throws a LicenseException.
	/// </summary>
	internal SecureLicenseContext(LicenseContext licenseContext, Type type, object instance, LicenseContext2 options, StackTrace stackTrace)
	{
		Guard.fkd();
		innerContext = licenseContext;
		targetType = type;
		contextObject = instance;
		contextOptions = options;
		creationTrace = stackTrace;
		if (targetType == null && instance != null)
			targetType = instance.GetType();

		// Key text comes first from the options' notes, then from the assembly's LicenseAttribute,
		// and only when that attribute is absent from the Feature text of another assembly
		// attribute; with none of these a LicenseException names the assembly.
		if (targetType != null)
		{
			LicenseAttribute licenseAttribute = Attribute.GetCustomAttribute(targetType.Assembly, typeof(LicenseAttribute)) as LicenseAttribute;
			string keyText = options == null ? null : options.GetNotes();
			if (keyText == null)
			{
				if (licenseAttribute == null)
				{
					ObfuscationAttribute obfuscation = Attribute.GetCustomAttribute(targetType.Assembly, typeof(ObfuscationAttribute)) as ObfuscationAttribute;
					if (obfuscation != null)
						keyText = obfuscation.Feature;
				}
				else
				{
					keyText = licenseAttribute.fts();
				}
			}
			if (keyText == null)
				throw new LicenseException(StringTable.erk(-510144903), (Exception)null, ErrorSeverity.High, new object[] { targetType.Assembly });

			// The text is turned into bytes by the two ByteEncoder steps. The header layout is:
			// magic bytes, a 4-byte packed version, a 128-byte envelope, a 32-byte encrypted seed,
			// a 4-byte payload length and the payload.
			byte[] header = ByteEncoder.dyb(ByteEncoder.dya(keyText, StringTable.erk(-510144805)));
			int offset = 0;
			for (; offset < headerMagic.Length; offset++)
			{
				if (header[offset] != headerMagic[offset])
					return;
			}
			// The version packs major in the high 16 bits and minor in the low 16, so 3.0 is
			// stored as 3 << 16 = 196608 and any other value returns here.
			int packedVersion = BitConverter.ToInt32(header, offset);
			offset += 4;
			if (new Version(packedVersion >> 16, packedVersion & 65535) != requiredVersion)
				return;

			// The first 16 envelope bytes are the IV and the next 32 the key used to decrypt the
			// 32-byte seed that follows. The whole 128-byte envelope is later also checked as the
			// RSA signature of the payload.
			byte[] envelope = new byte[128];
			ReadBlock(header, envelope, ref offset);
			byte[] ivSeed;
			using (SymmetricAlgorithm algorithm = CryptoHelper.fop(false))
			{
				byte[] buffer = new byte[16];
				Buffer.BlockCopy(envelope, 0, buffer, 0, buffer.Length);
				algorithm.IV = buffer;
				buffer = new byte[32];
				Buffer.BlockCopy(envelope, algorithm.IV.Length, buffer, 0, buffer.Length);
				algorithm.Key = buffer;
				buffer = new byte[32];
				ReadBlock(header, buffer, ref offset);
				ivSeed = algorithm.CreateDecryptor().TransformFinalBlock(buffer, 0, buffer.Length);
			}

			// The payload key is the 32 bytes at offset 128 of the ShieldBytes resource. With a
			// 3-byte magic, the payload length sits at header offset 167 and the payload starts at
			// 171.
			byte[] payloadKey = new byte[32];
			Buffer.BlockCopy(ImageResources2.ShieldBytes, 128, payloadKey, 0, payloadKey.Length);
			byte[] payload = new byte[BitConverter.ToInt32(header, offset)];
			offset += 4;
			ReadBlock(header, payload, ref offset);

			byte[] publicKey;
			// The RSA key used to check the envelope is hidden in the BannerBytes image. The
			// pixels are copied out as 32bppArgb bytes, and a 2-byte length followed by that many
			// key bytes is read from their low bits.
			using (MemoryStream imageStream = new MemoryStream(ImageResources2.BannerBytes))
			using (Bitmap bitmap = Image.FromStream(imageStream) as Bitmap)
			{
				BitmapData bits = bitmap.LockBits(new Rectangle(0, 0, bitmap.Width, bitmap.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb);
				byte[] pixels = new byte[bits.Stride * bits.Height];
				Marshal.Copy(bits.Scan0, pixels, 0, pixels.Length);
				byte[] lengthBytes = new byte[2];
				int position = ReadHiddenBytes(lengthBytes, pixels, 0);
				publicKey = new byte[BitConverter.ToInt16(lengthBytes, 0)];
				ReadHiddenBytes(publicKey, pixels, position);
				bitmap.UnlockBits(bits);
			}

			// If the payload's signature does not match, the payload and image key are cleared
			// before throwing. A failure while disposing the RSA provider is only logged, and only
			// when the options are active.
			RSACryptoServiceProvider rsa = LoadPublicKey(publicKey, false);
			try
			{
				if (!VerifySignature(rsa, payload, envelope))
				{
					Array.Clear(payload, 0, payload.Length);
					Array.Clear(publicKey, 0, publicKey.Length);
					throw new LicenseException(StringTable.erk(-510144930));
				}
			}
			finally
			{
				try
				{
					rsa.Dispose();
				}
				catch (Exception ex)
				{
					if (contextOptions != null && contextOptions.IsActive())
						LogValidationFailure(StringTable.erk(-510157304), this, ex, ErrorSeverity.High, new object[0]);
				}
			}

			// The seed and payload key are cleared as soon as the algorithm holds them. The
			// decrypted payload replaces the encrypted one.
			using (SymmetricAlgorithm algorithm = CryptoHelper.fop(false))
			{
				algorithm.IV = ivSeed;
				algorithm.Key = payloadKey;
				Array.Clear(ivSeed, 0, ivSeed.Length);
				Array.Clear(payloadKey, 0, payloadKey.Length);
				payload = algorithm.CreateDecryptor().TransformFinalBlock(payload, 0, payload.Length);
			}

			// The decrypted payload starts with a 2-byte length N. The DES ciphertext fills bytes
			// 2 to N+1, then an 8-byte DES key and an 8-byte DES IV follow. For example, with N =
			// 200 the key is read from 202 to 209 and the IV from 210 to 217.
			byte[] keyMaterial = new byte[BitConverter.ToInt16(payload, 0)];
			offset = keyMaterial.Length + 2;
			DESCryptoServiceProvider des = new DESCryptoServiceProvider();
			try
			{
				byte[] desPart = new byte[8];
				ReadBlock(payload, desPart, ref offset);
				des.Key = desPart;
				desPart = new byte[8];
				ReadBlock(payload, desPart, ref offset);
				des.IV = desPart;
				keyMaterial = des.CreateDecryptor().TransformFinalBlock(payload, 2, keyMaterial.Length);
				Array.Clear(header, 0, header.Length);
				Array.Clear(payload, 0, payload.Length);
				// The DES output is reversed before parsing. After the first 32 bytes come keyId
				// (16 bytes at 32), then the xor, serial and activation keys (32 bytes each at 48,
				// 80 and 112). One byte is skipped, and the next byte times 8 gives the public key
				// length. For example, a value of 20 means 160 bytes read from offset 146.
				Array.Reverse(keyMaterial, 0, keyMaterial.Length);

				offset = 32;
				keyId = new byte[16];
				ReadBlock(keyMaterial, keyId, ref offset);
				xorKey = new byte[32];
				ReadBlock(keyMaterial, xorKey, ref offset);
				serialKey = new byte[32];
				ReadBlock(keyMaterial, serialKey, ref offset);
				activationKey = new byte[32];
				ReadBlock(keyMaterial, activationKey, ref offset);
				offset++;
				int publicKeyLength = keyMaterial[offset++] << 3;
				publicKeyBlob = new byte[publicKeyLength];
				ReadBlock(keyMaterial, publicKeyBlob, ref offset);
				Array.Clear(keyMaterial, 0, keyMaterial.Length);

				// A fresh random session key is drawn for each context. Every stored key is
				// re-encrypted under it with a zero IV and its plain copy cleared, so plain keys
				// exist only briefly inside UnprotectKey callers.
				RNGCryptoServiceProvider random = new RNGCryptoServiceProvider();
				sessionKey = new byte[32];
				random.GetBytes(sessionKey);
				using (SymmetricAlgorithm algorithm = CryptoHelper.fop(false))
				{
					algorithm.IV = new byte[16];
					algorithm.Key = sessionKey;
					xorKey = EncryptAndClear(algorithm, xorKey);
					serialKey = EncryptAndClear(algorithm, serialKey);
					activationKey = EncryptAndClear(algorithm, activationKey);
					publicKeyBlob = EncryptAndClear(algorithm, publicKeyBlob);
					// The license code is the Base64 of the encrypted public key blob with three
					// StringTable characters removed, so it differs between contexts because the
					// session key differs.
					licenseCode = Convert.ToBase64String(publicKeyBlob).Replace(StringTable.erk(-510146121), string.Empty).Replace(StringTable.erk(-510146113), string.Empty).Replace(StringTable.erk(-510146169), string.Empty);
					// headerKey keeps the image-derived RSA key, encrypted under the session key
					// like the others.
					headerKey = algorithm.CreateEncryptor().TransformFinalBlock(publicKey, 0, publicKey.Length);
					Array.Clear(publicKey, 0, publicKey.Length);
				}
			}
			finally
			{
				des.Clear();
			}
		}

		// A hidden Control is created on the constructing thread when UI is allowed. Its
		// InvokeRequired later decides whether form work must be marshaled back to this thread. If
		// creation fails, the control is left as is and callers fall back to direct calls.
		if (CanShowUi())
		{
			try
			{
				uiInvoker = new Control();
				uiInvoker.CreateControl();
			}
			catch
			{
			}
		}
	}

	/// <summary>
	/// Returns the ciphertext and zeroes the caller's plain array, so the input must not be used
	/// afterwards.
	/// </summary>
	private static byte[] EncryptAndClear(SymmetricAlgorithm algorithm, byte[] plain)
	{
		byte[] encrypted = algorithm.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length);
		Array.Clear(plain, 0, plain.Length);
		return encrypted;
	}

	/// <summary>
	/// Decrypts a session-key-protected field into a new plain array with the same zero IV used at
	/// construction. The stored field stays encrypted; callers are expected to clear the returned
	/// copy.
	/// </summary>
	private byte[] UnprotectKey(byte[] protectedKey)
	{
		using (SymmetricAlgorithm algorithm = CryptoHelper.fop(false))
		{
			algorithm.IV = new byte[16];
			algorithm.Key = sessionKey;
			return algorithm.CreateDecryptor().TransformFinalBlock(protectedKey, 0, protectedKey.Length);
		}
	}

	/// <summary>
	/// Copies exactly target.Length bytes and advances offset past them, so consecutive calls read
	/// a packed layout field by field. Buffer.BlockCopy throws if the source is too short.
	/// </summary>
	private static void ReadBlock(byte[] source, byte[] target, ref int offset)
	{
		Buffer.BlockCopy(source, offset, target, 0, target.Length);
		offset = offset + target.Length;
	}

	/// <summary>
	/// Builds one byte from the lowest bit of eight successive pixel bytes, least significant bit
	/// first. It skips every byte whose position mod 4 is 3, which is the alpha byte in the BGRA
	/// memory order of 32bppArgb. Starting at 0, it reads positions 0, 1, 2, 4, 5, 6, 8 and 9, and
	/// returns with position at 10.
	/// </summary>
	private static byte ReadHiddenByte(byte[] pixels, ref int position)
	{
		byte value = 0;
		int bit = 0;
		while (bit < 8)
		{
			if (position % 4 == 3)
				position = position + 1;
			value |= (byte)((byte)(pixels[position] & 1) << bit);
			bit++;
			position = position + 1;
		}
		return value;
	}

	/// <summary>
	/// Fills the target byte by byte and returns the next pixel position, so a length prefix and
	/// the data that follows can be read back to back.
	/// </summary>
	private static int ReadHiddenBytes(byte[] target, byte[] pixels, int position)
	{
		for (int i = 0; i < target.Length; i++)
			target[i] = ReadHiddenByte(pixels, ref position);
		return position;
	}

	#region IDisposable Members

	public void Dispose()
	{
		Dispose(true);
		GC.SuppressFinalize(this);
	}

	/// <summary>
	/// Only the explicit Dispose path does work; the finalizer passes false and returns at once.
	/// When logging is on, a summary of this context's validation records is appended to the shared
	/// log buffer first.
	/// </summary>
	private void Dispose(bool disposing)
	{
		if (!disposing)
			return;

		lock (logLock)
		{
			if (logBuffer != null)
			{
				logBuffer.Write(Environment.NewLine);
				logBuffer.Write(Environment.NewLine);
				logBuffer.Write(Environment.NewLine);
				logBuffer.WriteLine(StringTable.erk(-510146161));
				logBuffer.WriteLine(StringTable.erk(-510146073));
				logBuffer.WriteLine(CryptoHelper.fop((string)null, validationRecords, this));
			}
		}
		licenses.Clear();
		if (form != null && !form.IsDisposed)
			form.Dispose();
		// Owned licenses get gjs() and are disposed, except the primary license, which stays
		// usable. An owned license file is disposed, after gjs() on each of its licenses, only
		// when it is not the primary license's own file.
		foreach (object item in ownedObjects)
		{
			SecureLicense license = item as SecureLicense;
			if (license != null)
			{
				license.gjs();
				if (!ReferenceEquals(license, primaryLicense))
					license.Dispose();
			}
			else
			{
				LicenseFile file = item as LicenseFile;
				if (file != null && (primaryLicense == null || !ReferenceEquals(primaryLicense.gjg(), file)))
				{
					foreach (SecureLicense fileLicense in file.gdl())
						fileLicense.gjs();
					file.Dispose();
				}
			}
		}
	}

	~SecureLicenseContext()
	{
		Dispose(false);
	}
	#endregion

	/// <summary>
	/// Opens the log file with the program named by the StringTable entry; any failure to start it
	/// is shown through ErrorDialog.cey instead of being thrown.
	/// </summary>
	private void OnShowLog(object sender, EventArgs e)
	{
		try
		{
			Process.Start(StringTable.erk(-510146056), logFilePath);
		}
		catch (Exception ex)
		{
			ErrorDialog.cey(ex);
		}
	}

	#region Properties
	public string GetSessionId()
	{
		return sessionId;
	}

	internal string GetLicenseCode()
	{
		return licenseCode;
	}

	/// <summary>
	/// The usage mode, saved-key calls and services are all passed straight to the wrapped
	/// LicenseContext.
	/// </summary>
	public override LicenseUsageMode UsageMode
	{
		get { return innerContext.UsageMode; }
	}

	/// <summary>
	/// The CryptoHelper answer is computed once per context and cached in the tri-state field;
	/// IsDesignMode and IsTrialMode follow the same pattern.
	/// </summary>
	public bool IsRuntimeMode()
	{
		if (runtimeModeState == 0)
			runtimeModeState = CryptoHelper.foq() ? 1 : 2;
		return runtimeModeState == 1;
	}

	public bool IsSuspended()
	{
		return false;
	}

	public bool IsDesignMode()
	{
		if (designModeState == 0)
			designModeState = CryptoHelper.fos() ? 1 : 2;
		return designModeState == 1;
	}

	public bool IsTrialMode()
	{
		if (trialModeState == 0)
			trialModeState = CryptoHelper.fot() ? 1 : 2;
		return trialModeState == 1;
	}

	/// <summary>
	/// UI is allowed only outside design mode, outside runtime mode and when the options are not in
	/// demo mode. Every dialog method checks this first and returns a NotShown or None result when
	/// it is false.
	/// </summary>
	public bool CanShowUi()
	{
		return !IsDesignMode() && !IsRuntimeMode() && !GetOptions().IsDemo();
	}

	public Hashtable GetStateTable()
	{
		return stateTable;
	}

	internal bool HasDisplayed()
	{
		return displayed;
	}

	internal void SetDisplayed(bool value)
	{
		displayed = value;
	}

	public bool IsSuppressShow()
	{
		return suppressShow;
	}

	public void SetSuppressShow(bool value)
	{
		suppressShow = value;
	}

	public bool IsReadOnly()
	{
		return readOnly;
	}

	/// <summary>
	/// The flag can only be switched on: passing false leaves an earlier true in place.
	/// MarkCritical behaves the same way.
	/// </summary>
	public void MarkReadOnly(bool value)
	{
		readOnly |= value;
	}

	public bool IsCritical()
	{
		return critical;
	}

	public void MarkCritical(bool value)
	{
		critical |= value;
	}

	public bool IsCompleted()
	{
		return completed;
	}

	public void SetCompleted(bool value)
	{
		completed = value;
	}

	public object GetContextObject()
	{
		return contextObject;
	}

	public Type GetTargetType()
	{
		return targetType;
	}

	/// <summary>
	/// When no options were given, a default LicenseContext2 is created once and sealed, so later
	/// calls share that same instance.
	/// </summary>
	public LicenseContext2 GetOptions()
	{
		if (contextOptions == null)
		{
			contextOptions = new LicenseContext2();
			contextOptions.Seal();
		}
		return contextOptions;
	}

	/// <summary>
	/// Takes the edition from the options. If there is none, the type's default config from
	/// ConfigFactory.fdj is stored back into the options; otherwise the defaults are merged into
	/// the given edition with bbv. The result is cached for this context.
	/// </summary>
	public ClientConfig GetClientConfig()
	{
		if (clientConfig == null)
		{
			clientConfig = GetOptions().GetEdition();
			if (clientConfig == null)
			{
				clientConfig = ConfigFactory.fdj(targetType);
				GetOptions().SetEdition(clientConfig);
			}
			else
			{
				ClientConfig defaults = ConfigFactory.fdj(targetType);
				clientConfig.bbv(defaults);
			}
		}
		return clientConfig;
	}

	internal string GetAssemblyName()
	{
		if (assemblyName == null && targetType != null)
			assemblyName = targetType.Assembly.GetName().Name;
		return assemblyName;
	}

	public ValidationRecordCollection GetValidationRecords()
	{
		return validationRecords;
	}

	public ValidationRecord GetLastValidation()
	{
		return lastValidation;
	}

	public SecureLicense GetCurrentLicense()
	{
		return currentLicense;
	}

	public SecureLicense GetCurrentOrFallbackLicense()
	{
		return currentLicense ?? fallbackLicense;
	}

	public bool HasPendingRequests()
	{
		return pendingRequests != null && pendingRequests.Count > 0;
	}

	public bool IsRequestPending()
	{
		return requestPending;
	}

	internal bool HasBackgroundWork()
	{
		return workers != null && workers.Count > 0;
	}

	internal bool IsCheckThreadAlive()
	{
		return checkThread != null && checkThread.IsAlive;
	}

	public bool IsCancelled()
	{
		return cancelled;
	}

	/// <summary>
	/// Once cancelled is true it cannot be reset. WaitForRequests sets it, and CallServerOnce's
	/// async wait stops when it sees it.
	/// </summary>
	public void SetCancelled(bool value)
	{
		if (!cancelled)
			cancelled = value;
	}

	public int GetExitCode()
	{
		return exitCode;
	}

	public void SetExitCode(int value)
	{
		exitCode = value;
	}

	public static SecureLicenseContext GetCurrent()
	{
		return current;
	}

	/// <summary>
	/// Locking SyncRoot orders this write against other provider code, but it still only sets the
	/// calling thread's ThreadStatic slot.
	/// </summary>
	public static void SetCurrent(SecureLicenseContext instance)
	{
		lock (SecureLicenseProvider.SyncRoot)
		{
			current = instance;
		}
	}

	/// <summary>
	/// With no expiry in the options, the current UTC time is used. An expiry already in the past
	/// throws instead of returning, so callers comparing against it may see an exception.
	/// </summary>
	public DateTime GetExpiryDate()
	{
		DateTime expiry = GetOptions().GetExpiry();
		if (expiry == DateTime.MinValue)
			return DateTime.UtcNow;
		if (expiry < DateTime.UtcNow)
			throw new LicenseException(StringTable.erk(-510132453));
		return expiry;
	}

	public bool HasLicenseForm()
	{
		return form != null && !form.IsDisposed;
	}

	public StackTrace GetCreationTrace()
	{
		return creationTrace;
	}

	internal static SecureLicenseContext GetActiveInstance()
	{
		return activeInstance;
	}
	#endregion

	#region Logging
	public void LogMessage(string message, object[] args)
	{
		LogStatic(message, args);
	}

	/// <summary>
	/// Flushes both writers under the log lock and returns everything buffered since logging began;
	/// with logging off, the buffer was never created and the text is empty.
	/// </summary>
	public string GetLogText()
	{
		lock (logLock)
		{
			if (logBuffer == null)
				return string.Empty;
			logBuffer.Flush();
			if (logFile != null)
				logFile.Flush();
			return logBuffer.ToString();
		}
	}

	public static void LogStatic(string message, object[] args)
	{
		WriteLog(true, false, message, args);
	}

	public static void LogWithFlag(bool includeTrace, string message, object[] args)
	{
		WriteLog(true, includeTrace, message, args);
	}

	/// <summary>
	/// Reads a 64-bit-view HKLM key once. A level above 0 turns logging on, and 2 also sets
	/// isRegistryAlternate. A missing key or value, 0 or below, or any exception turns it off for
	/// the life of the process.
	/// </summary>
	internal static bool IsLoggingEnabled()
	{
		if (!loggingEnabled.HasValue)
		{
			try
			{
				using (RegistryKey baseKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64))
				using (RegistryKey settings = baseKey.OpenSubKey(StringTable.erk(-510146090), false))
				{
					if (settings != null)
					{
						int level = Convert.ToInt32(settings.GetValue(StringTable.erk(-510146243), -1));
						if (level > 0)
						{
							loggingEnabled = true;
							if (level == 2)
								isRegistryAlternate = true;
						}
						else
						{
							loggingEnabled = false;
						}
					}
					else
					{
						loggingEnabled = false;
					}
				}
			}
			catch
			{
				loggingEnabled = false;
			}
		}
		return loggingEnabled.Value;
	}

	/// <summary>
	/// On the first enabled call the in-memory buffer gets a header, then a file in the temp folder
	/// is opened. If that fails, a fallback name is tried, using a counter when the planned name
	/// contains the StringTable marker and UTC ticks otherwise. Any later failure is written into
	/// the buffer, leaving logFile null.
	/// </summary>
	private static void WriteLog(bool immediate, bool includeTrace, string message, object[] args)
	{
		if (!IsLoggingEnabled())
			return;

		lock (logLock)
		{
			if (logBuffer == null)
			{
				logBuffer = new StringWriter();
				WriteLogHeader(logBuffer);
				try
				{
					string ignored;
					string fileName = string.Format(StringTable.erk(-510146284), AppDataPaths.dxt(out ignored), devDept.Diagnostic.Logger.Instance.Id);
					string tempPath = Path.GetTempPath();
					logFilePath = Path.Combine(tempPath, fileName);
					try
					{
						logFile = new StreamWriter(logFilePath);
					}
					catch (Exception ex)
					{
						WriteLogLine(logBuffer, StringTable.erk(-510146190), tempPath, new object[] { ex.ToString() });
						string fallbackName;
						if (!string.IsNullOrEmpty(fileName) && fileName.Contains(StringTable.erk(-510146391)))
						{
							logFileCounter++;
							fallbackName = fileName.Replace(StringTable.erk(-510146391), string.Format(StringTable.erk(-510146372), logFileCounter));
						}
						else
						{
							fallbackName = string.Format(StringTable.erk(-510146420), DateTime.UtcNow.Ticks);
						}
						logFilePath = Path.Combine(Path.GetTempPath(), fallbackName);
						logFile = new StreamWriter(logFilePath);
					}
					WriteLogLine(logBuffer, StringTable.erk(-510146314), logFilePath, new object[0]);
					WriteLogHeader(logFile);
				}
				catch (Exception ex)
				{
					WriteLogLine(logBuffer, StringTable.erk(-510146346), ex.ToString(), new object[0]);
				}
			}

			// Frames of this method and its logging entry point are skipped. Each remaining frame
			// adds two spaces of indent, so a call six frames deep is indented 12 spaces, unless
			// the message starts with the StringTable prefix.
			StackTrace trace = new StackTrace(2, true);
			string indent = string.Empty;
			if (!message.StartsWith(StringTable.erk(-510154053)))
				indent = new string(' ', trace.FrameCount * 2);
			WriteLogLine(logBuffer, indent, message, args);
			if (logFile != null)
				WriteLogLine(logFile, indent, message, args);
			// The stack trace is appended only when includeTrace is set; WriteLogLine already
			// flushes each line on its own.
			if (!includeTrace)
				return;
			logBuffer.WriteLine(LicenseException.FormatStackTrace(trace, StringTable.erk(-510146539)));
			if (logFile != null)
				logFile.WriteLine(LicenseException.FormatStackTrace(trace, StringTable.erk(-510146539)));
			logBuffer.Flush();
			if (logFile != null)
				logFile.Flush();
		}
	}

	/// <summary>
	/// Writes a timestamp line and the CryptoHelper and adk environment details between separator
	/// lines.
	/// </summary>
	private static void WriteLogHeader(TextWriter writer)
	{
		if (!IsLoggingEnabled())
			return;
		writer.WriteLine(StringTable.erk(-510146442), DateTime.Now);
		writer.WriteLine(StringTable.erk(-510146475));
		writer.WriteLine(CryptoHelper.fpa());
		writer.WriteLine(StringTable.erk(-510145611) + adk.fuy().ToString());
		writer.WriteLine(StringTable.erk(-510146475));
		writer.WriteLine(CryptoHelper.fpb());
		writer.WriteLine(StringTable.erk(-510146475));
	}

	/// <summary>
	/// The message is used as a format string only when args are given. If formatting throws, for
	/// example because of stray braces, the raw message is written followed by the exception, so
	/// logging itself never fails on bad formats.
	/// </summary>
	private static void WriteLogLine(TextWriter writer, string indent, string message, object[] args)
	{
		if (!IsLoggingEnabled())
			return;
		writer.Write(DateTime.Now.ToString(StringTable.erk(-510145660)));
		writer.Write(devDept.Diagnostic.Logger.Instance.GetSeparator());
		writer.Write(indent);
		try
		{
			if (args.Length != 0)
				writer.WriteLine(message, args);
			else
				writer.WriteLine(message);
		}
		catch (Exception ex)
		{
			writer.WriteLine(message);
			writer.Write(indent);
			writer.Write(StringTable.erk(-510145562));
			writer.Write(ex);
		}
		writer.Flush();
	}
	#endregion

	public override string GetSavedLicenseKey(Type type, Assembly resourceAssembly)
	{
		return innerContext.GetSavedLicenseKey(type, resourceAssembly);
	}

	public override void SetSavedLicenseKey(Type type, string key)
	{
		innerContext.SetSavedLicenseKey(type, key);
	}

	public override object GetService(Type type)
	{
		return innerContext.GetService(type);
	}

	/// <summary>
	/// Verifies every collected license and logs the serialized form of those that pass, logging
	/// the error for any that throw. The context then disposes itself unless requests, the check
	/// thread or workers are still running, in which case only the form is closed.
	/// </summary>
	internal void CheckAll()
	{
		foreach (SecureLicense license in licenses)
		{
			try
			{
				if (VerifyLicense(license))
				{
					byte[] data = SerializeLicense(license);
					LogMessage(SecureLicense.giu(data), new object[0]);
				}
			}
			catch (Exception ex)
			{
				LogMessage(StringTable.erk(-510145554), new object[] { license.gjr(), ex.Message });
			}
		}
		if (!HasPendingRequests() && !IsCheckThreadAlive() && !HasBackgroundWork())
		{
			Dispose();
			return;
		}
		DisposeForm();
	}

	/// <summary>
	/// Contexts made this way start marked as displayed.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public static SecureLicenseContext Create(SecureLicense license, SecureLicenseContext parent)
	{
		SecureLicenseContext context = new SecureLicenseContext(license, parent);
		context.SetDisplayed(true);
		return context;
	}

	[EditorBrowsable(EditorBrowsableState.Never)]
	public static SecureLicenseContext Create(SecureLicense license)
	{
		return Create(license, (SecureLicenseContext)null);
	}

	[EditorBrowsable(EditorBrowsableState.Never)]
	public static SecureLicenseContext Create(object instance)
	{
		return Create(instance, (string)null);
	}

	/// <summary>
	/// Accepts either an instance or a Type. A Type becomes the target with no context object. The
	/// key text is passed through the options' notes, where the key-text constructor looks first.
	/// The stack trace skips this factory frame.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public static SecureLicenseContext Create(object instance, string keyText)
	{
		Guard.fkc(instance, StringTable.erk(-510145591));
		Type type = instance as Type ?? instance.GetType();
		LicenseContext2 options = new LicenseContext2();
		options.SetActive(true);
		options.SetExtensionAllowed(true);
		options.SetNotes(keyText);
		return new SecureLicenseContext(LicenseManager.CurrentContext, type, instance is Type ? null : instance, options, new StackTrace(1, false));
	}

	/// <summary>
	/// Duplicates are ignored; everything added here is disposed together with the context.
	/// </summary>
	internal void AddLicense(SecureLicense license)
	{
		if (!ownedObjects.Contains(license))
			ownedObjects.Add(license);
	}

	internal void AddLicenseFile(LicenseFile file)
	{
		if (!ownedObjects.Contains(file))
			ownedObjects.Add(file);
	}

	/// <summary>
	/// When Guard.fkd() fails or the license reports gkd(), both the primary and current license
	/// are cleared instead of set.
	/// </summary>
	internal void SetActiveLicense(SecureLicense license)
	{
		if (!Guard.fkd() || license != null && license.gkd())
		{
			primaryLicense = null;
			currentLicense = null;
			return;
		}
		primaryLicense = license;
		SetCurrentLicense(license);
	}

	/// <summary>
	/// Clearing licenseFile, activeLicense and parentRecord means the next logged failure starts a
	/// new parent record for the new license. A non-null license is added to the collection,
	/// verified and reinitialized, and it provides the theme if none was set yet.
	/// </summary>
	internal void SetCurrentLicense(SecureLicense license)
	{
		if (!Guard.fkd() || license != null && license.gkd())
		{
			currentLicense = null;
			return;
		}
		if (license != null)
			LogMessage(StringTable.erk(-510145576), new object[] { SecureLicense.giu(license) });
		else if (currentLicense != null)
			LogMessage(StringTable.erk(-510145734), new object[] { SecureLicense.giu(currentLicense) });
		licenseFile = null;
		activeLicense = null;
		parentRecord = null;
		currentLicense = license;
		if (license != null)
		{
			licenses.gkz(license);
			VerifyLicense(license);
			((ILicenseAware)license).Reinitialize();
			if (theme == null)
				theme = license.gjg().gds();
		}
	}

	/// <summary>
	/// Resolves two module handles and two addresses from the first module once. If the first
	/// module is not found, it returns false and retries on the next call. Afterwards, any resolved
	/// address among slots 2 to 9 whose first byte equals 204 makes the check fail.
	/// </summary>
	internal bool CheckNativeHooks()
	{
		if (nativeHandles[0] == IntPtr.Zero)
		{
			nativeHandles[0] = NativeHandles.clo(StringTable.erk(-510145689));
			nativeHandles[1] = NativeHandles.clo(StringTable.erk(-510145674));
			if (nativeHandles[0] == IntPtr.Zero)
				return false;
			IntPtr module = nativeHandles[0];
			nativeHandles[2] = NativeHandles.clo(module, StringTable.erk(-510145670));
			nativeHandles[3] = NativeHandles.clo(module, StringTable.erk(-510145720));
		}
		for (int i = 2; i < nativeHandles.Length; i++)
		{
			if (nativeHandles[i] != IntPtr.Zero && Marshal.ReadByte(nativeHandles[i]) == 204)
				return false;
		}
		return true;
	}

	#region Forms
	/// <summary>
	/// With ILimitAttributes, the handler type name is looked up by name; otherwise the limit's own
	/// type name is used. Types implementing ILimitPrompt are built with no arguments and all
	/// others get the limit as their single constructor argument. An unresolvable name returns
	/// null.
	/// </summary>
	public object CreateLimitHandler(ILicenseLimit limit, string name)
	{
		ILimitAttributes attributes = limit as ILimitAttributes;
		string typeName = attributes == null ? limit.__nb04bd12ad085f8f59217512b() : attributes.__ndb19097ae6f06f62ac0baca6()[name];
		if (typeName == null)
			return null;
		Type handlerType = AssemblyNameHelper.fpz(typeName, true);
		if (handlerType == null)
			return null;
		if (!typeof(ILimitPrompt).IsAssignableFrom(handlerType))
			return Activator.CreateInstance(handlerType, new object[] { limit as Limit });
		return Activator.CreateInstance(handlerType, (object[])null);
	}

	/// <summary>
	/// Decides how to present a limit. A licensed host may handle it without UI; without UI the
	/// callback gets NotShown; otherwise a prompt runs directly or a view is placed in the shared
	/// license form.
	/// </summary>
	public void ShowLimit(ILicenseLimit limit, string name, ActionCallback callback, bool replace)
	{
		FormHolder holder = new FormHolder();
		ActivationLimit activation = limit as ActivationLimit;
		// An activation limit needs nothing once the options are licensed. A non-empty restriction
		// that the limit rejects for this product throws with the limit's state category.
		if (activation != null)
		{
			if (GetOptions().IsLicensed)
				return;
			string restriction = GetOptions().GetRestrictions()[StringTable.erk(-510161874)];
			if (!string.IsNullOrEmpty(restriction) && !activation.cyw(restriction, GetOptions().GetProductName()))
				throw new LicenseException(StringTable.erk(-510141268), new object[] { activation.GetStateCategory() });
		}

		// When licensed, a limit whose license exposes an ILimitHost2 is passed to that host with
		// the restrictions, after the same restriction check, and no UI is shown.
		if (GetOptions().IsLicensed)
		{
			ILicensedLimit licensed = limit as ILicensedLimit;
			if (licensed != null)
			{
				ILimitHost2 host = licensed.__n209aa0d36c98d1ee509f7010().gji().gfh(typeof(ILimitHost2), true) as ILimitHost2;
				if (host != null)
				{
					string restriction = GetOptions().GetRestrictions()[StringTable.erk(-510161874)];
					if (!string.IsNullOrEmpty(restriction) && !host.cyw(restriction, GetOptions().GetProductName()))
						throw new LicenseException(StringTable.erk(-510141268), new object[] { host.GetStateCategory() });
					host.dqk(this, true, GetOptions().GetRestrictions());
					return;
				}
			}
		}

		if (!CanShowUi())
		{
			if (callback != null)
				callback(ActionResult.NotShown);
			return;
		}
		if (name == null)
			name = StringTable.erk(-510155813);

		ThemedFormBase view = null;
		ILimitPrompt prompt = null;
		Limit limitObject = limit as Limit;
		// Every limit in the tree is asked for its activation status first, so handlers and views
		// see current state.
		PrepareLimit(limitObject);
		ILimitAttributes attributes = limitObject as ILimitAttributes;
		if (attributes != null)
		{
			object handler = CreateLimitHandler(limit, name);
			view = handler as ThemedFormBase;
			if (view == null)
				prompt = handler as ILimitPrompt;
		}
		// Without a handler from attributes, the limit's own type name is used only for the
		// default name; any other name asks the limit for a validator view.
		if (view == null && prompt == null)
		{
			if (limit.__nb04bd12ad085f8f59217512b() != null && name == StringTable.erk(-510155813))
			{
				Type handlerType = AssemblyNameHelper.fpz(limit.__nb04bd12ad085f8f59217512b(), true);
				if (typeof(ThemedFormBase).IsAssignableFrom(handlerType))
					view = Activator.CreateInstance(handlerType) as ThemedFormBase;
				else
					prompt = Activator.CreateInstance(handlerType) as ILimitPrompt;
			}
			else
			{
				view = limit.CreateValidatorFor(name, form.evo());
			}
		}
		// A prompt runs synchronously and reports straight to the callback, recording its license
		// as the fallback. If neither a prompt nor a view exists, a LicenseException names the
		// limit's state category and the view name.
		if (view == null)
		{
			if (prompt != null)
			{
				fallbackLicense = limitObject.__n209aa0d36c98d1ee509f7010();
				ActionResult result = prompt.__nc33e83b61be6b9f94777ef04(form.evo(), limitObject, name);
				if (callback != null)
					callback(result);
				return;
			}
			throw new LicenseException(StringTable.erk(-510145887), new object[] { limitObject.GetStateCategory(), name });
		}

		// The view is queued in the form with the callback wrapped by CallbackForwarder. A hidden
		// form is shown modally, on the UI thread through uiInvoker when the caller is on another
		// thread.
		holder.Form = GetForm();
		ShowView(view, replace, new ActionCallback(new CallbackForwarder(limit, callback).Forward));
		if (!holder.Form.Visible)
		{
			if (uiInvoker != null && uiInvoker.InvokeRequired)
			{
				uiInvoker.Invoke(new MethodInvoker(holder.ShowForm));
				return;
			}
			holder.Form.ShowDialog();
		}
	}

	/// <summary>
	/// Recurses through child limits from geu(), depth first, so a limit is prepared before its
	/// children.
	/// </summary>
	private void PrepareLimit(Limit limit)
	{
		limit.GetActivationStatus(this);
		foreach (Limit child in limit.geu())
			PrepareLimit(child);
	}

	/// <summary>
	/// Records the view's license as fallback, applies the current license file's theme, and stores
	/// the callback and replace flag on the form's pending slot before the view is set. The lock
	/// keeps these steps from interleaving with other form updates.
	/// </summary>
	internal void ShowView(ThemedFormBase view, bool replace, ActionCallback callback)
	{
		LicenseForm licenseForm = GetForm();
		if (view.GetLicenseLimit() != null)
			fallbackLicense = view.GetLicenseLimit().__n209aa0d36c98d1ee509f7010();
		lock (this)
		{
			if (GetCurrentLicense() != null)
			{
				licenseForm.evn(GetCurrentOrFallbackLicense().gjg().gds());
				theme = licenseForm.evp();
			}
			if (licenseForm.evz() != null)
			{
				licenseForm.evz().PendingView = callback;
				licenseForm.evz().IsPendingReplace = replace;
			}
			licenseForm.evn(view, true);
		}
	}

	/// <summary>
	/// Shows a limit and waits for its outcome. Null throws and no UI returns NotShown.
	/// </summary>
	public ActionResult ShowLimitDialog(ILicenseLimit limit, string name)
	{
		if (limit == null)
			throw new ArgumentNullException(StringTable.erk(-510145861));
		if (!CanShowUi())
			return ActionResult.NotShown;

		ActionResult result = ActionResult.NotShown;
		Limit limitObject = limit as Limit;
		try
		{
			ResultHolder holder = new ResultHolder();
			LicenseForm licenseForm = GetForm();
			// The result comes from ewc() if the form was already open, or from evy() if this call
			// opened it. An outcome set by the callback overrides either. ResultHolder starts at
			// Unknown so that case can be told apart.
			bool wasVisible = licenseForm.Visible;
			holder.Outcome = ActionResult.Unknown;
			ShowLimit(limit, name, new ActionCallback(holder.OnResult), false);
			if (wasVisible)
				result = licenseForm.ewc();
			else
				result = licenseForm.evy();
			if (holder.Outcome != ActionResult.Unknown)
				result = holder.Outcome;
			return result;
		}
		finally
		{
			// Even when showing throws, a Success result or a license reporting gkb() marks the
			// limit through its flag setter. NotShown and Closed record one failure kind, and
			// Incomplete records another.
			if (result == ActionResult.Success || limitObject.__n209aa0d36c98d1ee509f7010().gkb())
				limit.__nb04bd12ad085f8f59217512b(true);
			switch (result)
			{
				case ActionResult.NotShown:
				case ActionResult.Closed:
					LogValidationFailure(StringTable.erk(-510145906), limitObject, new object[] { name });
					break;
				case ActionResult.Incomplete:
					LogValidationFailure(StringTable.erk(-510156135), limitObject, new object[] { name });
					break;
			}
		}
	}

	public ActionResult ShowLimitPrompt(ILicenseLimit limit, string name)
	{
		return ShowLimitDialog(limit, name);
	}

	/// <summary>
	/// Recreates the form whenever it is missing or disposed; the lock stops two threads from
	/// creating separate forms.
	/// </summary>
	private LicenseForm GetForm()
	{
		lock (this)
		{
			if (form == null || form.IsDisposed)
				CreateForm();
			return form;
		}
	}

	/// <summary>
	/// Re-enters itself on the UI thread when needed, so the form is always created on the thread
	/// that owns uiInvoker.
	/// </summary>
	private void CreateForm()
	{
		if (uiInvoker != null && uiInvoker.InvokeRequired)
		{
			uiInvoker.Invoke(new MethodInvoker(CreateForm));
			return;
		}
		form = new LicenseForm(this);
		form.CreateControl();
	}

	/// <summary>
	/// Shows a validation records view modally with the current theme; errors are only logged, and
	/// only when the options are active.
	/// </summary>
	public void ShowRecords(string caption, string message, string details, ValidationRecordCollection records)
	{
		if (!CanShowUi())
			return;
		LicenseForm licenseForm = GetForm();
		try
		{
			licenseForm.evn(theme);
			licenseForm.evn(new ValidationView(caption, message, details, records), false);
			licenseForm.ShowDialog();
		}
		catch (Exception ex)
		{
			if (contextOptions.IsActive())
				LogValidationFailure(StringTable.erk(-510157304), this, ex, ErrorSeverity.High, new object[0]);
		}
	}

	/// <summary>
	/// Takes SyncRoot before this. Keeping that order wherever both locks are held avoids deadlock
	/// with other provider code. A disposed form is dropped so GetForm builds a new one.
	/// </summary>
	internal void DisposeForm()
	{
		lock (SecureLicenseProvider.SyncRoot)
		{
			lock (this)
			{
				if (form != null && !form.IsDisposed)
				{
					form.Dispose();
					form = null;
				}
			}
		}
	}

	/// <summary>
	/// Shows the view in the shared form, opening it modally only if it is not already visible, and
	/// returns the form's ewc() result.
	/// </summary>
	internal ActionResult ShowViewModal(ThemedFormBase view)
	{
		if (!CanShowUi())
			return ActionResult.NotShown;
		LicenseForm licenseForm = GetForm();
		licenseForm.evn(theme);
		licenseForm.evn(view, true);
		if (!licenseForm.Visible)
			licenseForm.ShowDialog();
		return licenseForm.ewc();
	}

	/// <summary>
	/// While the license form is visible, a dialog is routed through it so it is owned by that
	/// form; otherwise it is shown on its own.
	/// </summary>
	public DialogResult ShowFormModal(Form dialog)
	{
		if (!CanShowUi())
			return DialogResult.None;
		lock (this)
		{
			if (form != null && !form.IsDisposed && form.Visible)
				return form.evn(dialog);
			return dialog.ShowDialog();
		}
	}
	#endregion

	#region Validation Methods
	public ValidationResult LogValidationFailure(string category, object source, Exception exception, ErrorSeverity severity, object[] args)
	{
		return LogValidationFailure(new ValidationRecord(category, source, exception, severity, args));
	}

	public ValidationResult LogValidationFailure(string category, object source, object[] args)
	{
		return LogValidationFailure(category, source, null, ErrorSeverity.Normal, args);
	}

	/// <summary>
	/// Ensures a parent record exists, logs the record with the product id, and adds it under the
	/// parent's children, or at top level when no parent could be made. It always returns Invalid,
	/// so callers can return the call directly.
	/// </summary>
	public ValidationResult LogValidationFailure(ValidationRecord record)
	{
		EnsureParentRecord(record);
		LogStatic(string.Format(StringTable.erk(-510145891), GetOptions().GetProductId(), record.ToString()), new object[0]);
		if (parentRecord == null)
			validationRecords.gqe(record);
		else
			parentRecord.gqa().gqe(record);
		lastValidation = record;
		return ValidationResult.Invalid;
	}

	/// <summary>
	/// Creates a parent record once per current license. The license comes from the current
	/// license, the record's source, or a Limit source's owning license. Its location is the
	/// license file's, or the assembly name when gkf() is true. A cached license with no pending
	/// requests gets a Low-severity record and any other a Derived one.
	/// </summary>
	private void EnsureParentRecord(ValidationRecord record)
	{
		if (parentRecord != null)
			return;
		SecureLicense license = currentLicense == null ? record.gpx() as SecureLicense : currentLicense;
		if (license == null && record.gpx() is Limit)
			license = ((Limit)record.gpx()).__n209aa0d36c98d1ee509f7010();
		if (license == null)
			return;
		string location = license.gjg().gde();
		if (license.gkf())
			location = targetType.Assembly.GetName().Name;
		if (license._isCached && !HasPendingRequests())
			parentRecord = new ValidationRecord(StringTable.erk(-510145800), license, (Exception)null, ErrorSeverity.Low, new object[] { license, location });
		else
			parentRecord = new ValidationRecord(StringTable.erk(-510145829), license, (Exception)null, ErrorSeverity.Derived, new object[] { license, location });
		validationRecords.gqe(parentRecord);
	}

	/// <summary>
	/// Waits for a current context by polling up to 10 times with a 100 ms sleep after each
	/// attempt, so it blocks for about a second at most. The failure is logged only if a context
	/// appears and, when onlyWhenActive is set, its options are active. It always returns Invalid.
	/// </summary>
	public static ValidationResult ReportValidation(string category, object source, Exception exception, ErrorSeverity severity, bool onlyWhenActive, object[] args)
	{
		SecureLicenseContext context = SecureLicenseProvider.GetCurrentContext();
		int attempts = 0;
		while (context == null && attempts < 10)
		{
			context = SecureLicenseProvider.GetCurrentContext();
			Thread.Sleep(100);
			attempts++;
		}
		if (context != null)
		{
			if (!onlyWhenActive || context.GetOptions().IsActive())
				context.LogValidationFailure(category, source, exception, severity, args);
		}
		return ValidationResult.Invalid;
	}

	public static ValidationResult ReportValidation(string category, object source, bool onlyWhenActive, object[] args)
	{
		return ReportValidation(category, source, null, ErrorSeverity.Normal, onlyWhenActive, args);
	}

	/// <summary>
	/// Unlike the other overload, this one does not wait; it logs only when a context is present at
	/// once, all under SyncRoot.
	/// </summary>
	public static ValidationResult ReportValidation(ValidationRecord record, bool onlyWhenActive)
	{
		lock (SecureLicenseProvider.SyncRoot)
		{
			if (SecureLicenseProvider.GetCurrentContext() != null)
			{
				if (!onlyWhenActive || SecureLicenseProvider.GetCurrentContext().GetOptions().IsActive())
					SecureLicenseProvider.GetCurrentContext().LogValidationFailure(record);
			}
		}
		return ValidationResult.Invalid;
	}
	#endregion

	#region Requests
	[EditorBrowsable(EditorBrowsableState.Never)]
	public void SetRequestPending()
	{
		requestPending = true;
	}

	/// <summary>
	/// Starts a server report thread only when the client config provides a check address from
	/// bcb().
	/// </summary>
	internal void StartCheckThread()
	{
		if (GetClientConfig().bcb() != null)
		{
			checkThread = new Thread(new ThreadStart(RunServerCheck));
			checkThread.Start();
		}
	}

	/// <summary>
	/// Sends a report of the validation records to the config's check address as a silent call and
	/// ignores any failure. Afterwards it disposes the context if no requests or workers remain and
	/// no form is visible.
	/// </summary>
	private void RunServerCheck()
	{
		try
		{
			string report = CryptoHelper.fop(ReportHelper.FormatMessage(StringTable.erk(-510146000), new object[0]), validationRecords, this);
			PropertyBag properties = new PropertyBag();
			properties[StringTable.erk(-510146038)] = report;
			properties[StringTable.erk(-510164505)] = StringTable.erk(-510143191);
			CallServer(StringTable.erk(-510146038), GetClientConfig().bcb(), null, null, properties, true);
		}
		catch
		{
		}
		if (!HasPendingRequests() && !HasBackgroundWork())
		{
			if (form == null || !form.Visible)
				Dispose();
		}
	}

	/// <summary>
	/// Requests are keyed by their ger() value, so two request objects with the same key count as
	/// the same pending request.
	/// </summary>
	public bool HasPendingRequest(ILicenseRequest request)
	{
		if (request == null)
			throw new ArgumentNullException(StringTable.erk(-510145946));
		if (pendingRequests == null)
			return false;
		return pendingRequests[request.ger()] is PendingRequest;
	}

	/// <summary>
	/// Registers a request with a background STA worker that is created but not started;
	/// StartPendingRequests starts it later. A second request with the same key throws. This
	/// context is added once to the owning license's pending context list under SyncRoot.
	/// </summary>
	internal void BeginRequest(ILicenseRequest request)
	{
		Guard.fkc(request, StringTable.erk(-510139246));
		if (pendingRequests == null)
			pendingRequests = new Hashtable();
		PendingRequest pending = pendingRequests[request.ger()] as PendingRequest;
		if (pending != null)
			throw new LicenseException(StringTable.erk(-510145939));

		pending = new PendingRequest();
		pending.Request = request;
		pending.Owner = this;
		pending.Worker = new Thread(new ThreadStart(pending.Run));
		pending.Worker.IsBackground = true;
		pending.Worker.SetApartmentState(ApartmentState.STA);
		pendingRequests.Add(request.ger(), pending);
		if (request.__n209aa0d36c98d1ee509f7010()._pendingContexts == null)
			request.__n209aa0d36c98d1ee509f7010()._pendingContexts = new ArrayList();
		lock (SecureLicenseProvider.SyncRoot)
		{
			if (!request.__n209aa0d36c98d1ee509f7010()._pendingContexts.Contains(this))
				request.__n209aa0d36c98d1ee509f7010()._pendingContexts.Add(this);
		}
	}

	/// <summary>
	/// Clears the pending flag even when there is nothing to start, then starts every registered
	/// worker under this context's lock.
	/// </summary>
	internal void StartPendingRequests()
	{
		requestPending = false;
		if (pendingRequests == null)
			return;
		lock (this)
		{
			foreach (PendingRequest pending in pendingRequests.Values)
				pending.Worker.Start();
		}
	}

	/// <summary>
	/// Timeout is in milliseconds, and -1 means wait without limit; anything below -1 throws.
	/// Cancelled is set first so async server waits give up. The loop pulses SyncRoot every 10 ms
	/// while requests remain. For example, 25 ms passes three loops before stopping at -5.
	/// </summary>
	internal void WaitForRequests(int timeout, ValidationRecord record, ILicenseRequest keepRunning)
	{
		if (!Guard.fkd())
			return;
		Guard.fkc(record, StringTable.erk(-510145972));
		if (timeout < -1)
			throw new ArgumentOutOfRangeException(StringTable.erk(-510145967), timeout, StringTable.erk(-510184028));
		if (pendingRequests == null || pendingRequests.Count == 0)
			return;

		lock (this)
		{
			cancelled = true;
		}
		while ((timeout == -1 || timeout > 0) && pendingRequests.Count > 0)
		{
			if (Monitor.TryEnter(SecureLicenseProvider.SyncRoot))
			{
				try
				{
					Monitor.PulseAll(SecureLicenseProvider.SyncRoot);
				}
				finally
				{
					Monitor.Exit(SecureLicenseProvider.SyncRoot);
				}
			}
			Thread.Sleep(10);
			if (timeout != -1)
			{
				timeout -= 10;
				if (timeout <= 0)
					break;
			}
		}
		// After waiting, every worker except the one for keepRunning is aborted, and the table is
		// emptied either way.
		lock (this)
		{
			foreach (PendingRequest pending in pendingRequests.Values)
			{
				if (pending.Request != keepRunning)
					pending.Worker.Abort();
			}
		}
		lock (this)
		{
			pendingRequests.Clear();
		}
	}

	/// <summary>
	/// Tracked workers keep CheckAll and RunServerCheck from disposing the context while they run.
	/// </summary>
	internal void TrackWorker(ValidationWorker worker)
	{
		workers.Add(worker);
	}

	internal void UntrackWorker(ValidationWorker worker)
	{
		workers.Remove(worker);
	}

	internal bool ContainsLicense(SecureLicense license)
	{
		return licenses.glc(license);
	}

	internal void AttachLicenses(ILicenseOwner owner)
	{
		owner.dku().gkz(licenses);
		owner.dku().Reinitialize();
	}
	#endregion

	#region Signing
	[EditorBrowsable(EditorBrowsableState.Never)]
	public ActivationOutcome ValidateLicense(SecureLicense license)
	{
		return ValidateLicense((object)license);
	}

	/// <summary>
	/// Returns Invalid for null, unsigned or failing licenses, and ForeignKey when the signature
	/// text does not end with this context's key id. The last 24 characters are the Base64 of the
	/// 16-byte key id, and the text before them is the Base64 RSA signature over the serialized
	/// license. Any exception is logged and turns into Invalid.
	/// </summary>
	internal ActivationOutcome ValidateLicense(object value)
	{
		try
		{
			SecureLicense license = value as SecureLicense;
			if (license == null || license.gjb() == null || license.gjb().Length == 0)
				return ActivationOutcome.Invalid;
			new Guid(keyId);
			if (!license.gjb().EndsWith(Convert.ToBase64String(keyId)))
				return ActivationOutcome.ForeignKey;

			byte[] data = SerializeLicense(license);
			byte[] signature = Convert.FromBase64String(license.gjb().Substring(0, license.gjb().Length - 24));
			LogWithFlag(false, StringTable.erk(-510184015), new object[] { SecureLicense.giu(data) });
			RSACryptoServiceProvider rsa = LoadPublicKey(publicKeyBlob, true);
			try
			{
				return VerifySignature(rsa, data, signature) ? ActivationOutcome.Valid : ActivationOutcome.Invalid;
			}
			finally
			{
				try
				{
					rsa.Dispose();
				}
				catch (Exception ex)
				{
					if (contextOptions != null && contextOptions.IsActive())
						LogValidationFailure(StringTable.erk(-510157304), this, ex, ErrorSeverity.High, new object[0]);
				}
			}
		}
		catch (Exception ex)
		{
			if (contextOptions.IsActive())
				LogValidationFailure(StringTable.erk(-510157304), this, ex, ErrorSeverity.High, new object[0]);
			else
				LogValidationFailure(StringTable.erk(-510184039), this, ex, ErrorSeverity.High, new object[0]);
			return ActivationOutcome.Invalid;
		}
	}

	/// <summary>
	/// For an encrypted blob, a decrypted copy is made and cleared once the key is loaded, while
	/// the stored encrypted field stays intact. Unencrypted blobs are passed to ByteEncoder.dya
	/// unchanged.
	/// </summary>
	private RSACryptoServiceProvider LoadPublicKey(byte[] keyBlob, bool encrypted)
	{
		try
		{
			if (encrypted)
				keyBlob = UnprotectKey(keyBlob);
			return ByteEncoder.dya(keyBlob, this) as RSACryptoServiceProvider;
		}
		finally
		{
			if (encrypted)
				Array.Clear(keyBlob, 0, keyBlob.Length);
		}
	}

	/// <summary>
	/// The data is hashed with SHA-1 and checked against the signature. The hash algorithm name
	/// passed to VerifyHash depends on whether the OS major version is 5 or higher.
	/// </summary>
	private static bool VerifySignature(RSACryptoServiceProvider rsa, byte[] data, byte[] signature)
	{
		using (SHA1CryptoServiceProvider sha = new SHA1CryptoServiceProvider())
		{
			byte[] hash = sha.ComputeHash(data);
			return rsa.VerifyHash(hash, Environment.OSVersion.Version.Major >= 5 ? StringTable.erk(-510183979) : StringTable.erk(-510183943), signature);
		}
	}

	/// <summary>
	/// The response's first byte is a marker and the rest is the RSA signature over the UTF-8 bytes
	/// of the text; a mismatch throws a LicenseException.
	/// </summary>
	public void VerifyHeaderSignature(string text, byte[] response)
	{
		byte[] signature = new byte[response.Length - 1];
		Buffer.BlockCopy(response, 1, signature, 0, signature.Length);
		RSACryptoServiceProvider rsa = LoadPublicKey(publicKeyBlob, true);
		try
		{
			if (!VerifySignature(rsa, Encoding.UTF8.GetBytes(text), signature))
				throw new LicenseException(StringTable.erk(-510183976));
		}
		finally
		{
			try
			{
				rsa.Dispose();
			}
			catch (Exception ex)
			{
				if (contextOptions != null && contextOptions.IsActive())
					LogValidationFailure(StringTable.erk(-510157304), this, ex, ErrorSeverity.High, new object[0]);
			}
		}
	}

	/// <summary>
	/// Verifies the license first, then writes its signature form as XML in UTF-8 without a byte
	/// order mark, using a temporary xor key that is cleared afterwards. Non-licenses return null.
	/// </summary>
	internal byte[] SerializeLicense(object value)
	{
		SecureLicense license = value as SecureLicense;
		if (license == null)
			return null;
		VerifyLicense(value);
		using (MemoryStream stream = new MemoryStream(1024))
		{
			XmlTextWriter writer = new XmlTextWriter(stream, new UTF8Encoding(false));
			writer.WriteStartDocument();
			byte[] key = null;
			try
			{
				key = UnprotectKey(xorKey);
				license.giu(writer, SaveFormat.Signature, key);
			}
			finally
			{
				Array.Clear(key, 0, key.Length);
			}
			writer.Close();
			stream.Flush();
			return stream.ToArray();
		}
	}

	/// <summary>
	/// A license file passes only if every license in it passes; all members are checked even after
	/// one fails. A license on a context without a session key always fails. When gkc() is true,
	/// giw runs with the temporary xor key, and success means gkc() is false afterwards. Exceptions
	/// return false.
	/// </summary>
	internal bool VerifyLicense(object value)
	{
		LicenseFile file = value as LicenseFile;
		if (file != null)
		{
			bool allVerified = true;
			foreach (object item in file.gdl())
				allVerified &= VerifyLicense(item);
			return allVerified;
		}

		SecureLicense license = value as SecureLicense;
		if (license == null || sessionKey == null)
			return false;
		try
		{
			if (Guard.fkd() && license.gkc())
			{
				byte[] key = null;
				try
				{
					key = UnprotectKey(xorKey);
					license.giw(key);
				}
				finally
				{
					if (key != null)
						Array.Clear(key, 0, key.Length);
				}
			}
			return !license.gkc();
		}
		catch (Exception ex)
		{
			if (contextOptions != null && contextOptions.IsActive())
				LogValidationFailure(StringTable.erk(-510157304), this, ex, ErrorSeverity.High, new object[0]);
			return false;
		}
	}

	/// <summary>
	/// The reverse of VerifyLicense: gix runs with the temporary xor key only when gkc() is false,
	/// and only if Guard.fkd() allows it.
	/// </summary>
	internal void LoadLicenseKey(object value)
	{
		SecureLicense license = value as SecureLicense;
		if (license == null)
			return;
		if (Guard.fkd() && !license.gkc())
		{
			byte[] key = null;
			try
			{
				key = UnprotectKey(xorKey);
				license.gix(key);
			}
			finally
			{
				if (key != null)
					Array.Clear(key, 0, key.Length);
			}
		}
	}
	#endregion

	#region Codes
	/// <summary>
	/// XORs data with the key repeated from its start. For example, 5 data bytes and a 2-byte key
	/// use key bytes 0, 1, 0, 1, 0.
	/// </summary>
	private static void XorCycle(byte[] data, byte[] key)
	{
		int position = 0;
		for (int i = 0; i < data.Length; i++)
		{
			data[i] ^= key[position++];
			if (position == key.Length)
				position = 0;
		}
	}

	/// <summary>
	/// Turns a typed code into its payload bytes, or returns null on any format, prefix,
	/// check-character, decoding or checksum failure. It first sleeps for the current bad-attempt
	/// delay, so repeated wrong codes slow down. The pass code is trimmed and uppercased, and an
	/// empty one counts as none.
	/// </summary>
	private byte[] DecodeCode(string code, string passCode, SerialNumberInfo info, CodeAlgorithm[] algorithms)
	{
		Guard.fkc(code, StringTable.erk(-510184186));
		Guard.fkc(info, StringTable.erk(-510184179));
		Thread.Sleep(badAttemptDelay);
		code = code.Trim();
		if (code.Length < 4)
			return null;
		if (passCode != null)
		{
			passCode = passCode.Trim();
			if (passCode.Length == 0)
				passCode = null;
			else
				passCode = passCode.ToUpper();
		}

		// A prefix without a dash lets the separator be removed from the whole code first. A
		// dashed prefix is compared with separators still in place and removed only afterwards.
		// The prefix match ignores case.
		StringBuilder builder = new StringBuilder(code);
		string prefix = info.glf();
		if (prefix == null || prefix.IndexOf('-') == -1)
			builder.Replace(StringTable.erk(-510139966), string.Empty);
		LogMessage(StringTable.erk(-510184173), new object[] { prefix });
		if (prefix != null && string.Compare(prefix, 0, builder.ToString(), 0, prefix.Length, true) != 0)
		{
			LogMessage(StringTable.erk(-510184073), new object[0]);
			return null;
		}
		if (prefix != null)
		{
			builder.Remove(0, prefix.Length);
			if (prefix.IndexOf('-') > -1)
				builder.Replace(StringTable.erk(-510139966), string.Empty);
		}
		if (builder.Length < 3)
			return null;

		// Un-scrambles the start of the code: the first (lowercased last char code) mod (length -
		// 2) characters are reversed. For example, with 10 characters ending in 'z', 122 mod 8 = 2
		// swaps the first two.
		char[] chars = builder.ToString().ToCharArray();
		Array.Reverse(chars, 0, char.ToLower(chars[chars.Length - 1]) % (chars.Length - 2));
		builder.Length = 0;
		builder.Append(chars);

		// A list holding only NotSet, or an empty one, means every CodeAlgorithm is tried. Simple
		// uses its own StringTable alphabet and the rest use the serial info alphabet, with a
		// default when that is null. A candidate matches when the code's first character equals
		// the alphabet character at the enum's numeric value.
		if (algorithms != null && (algorithms.Length == 1 && algorithms[0] == CodeAlgorithm.NotSet || algorithms.Length == 0))
			algorithms = null;
		CodeAlgorithm algorithm = CodeAlgorithm.NotSet;
		string alphabet = null;
		if (algorithms == null || algorithms.Length == 0)
			algorithms = Enum.GetValues(typeof(CodeAlgorithm)) as CodeAlgorithm[];
		foreach (CodeAlgorithm candidate in algorithms)
		{
			switch (candidate)
			{
				case CodeAlgorithm.Simple:
					alphabet = StringTable.erk(-510184126);
					break;
				case CodeAlgorithm.SerialNumber:
				case CodeAlgorithm.ActivationCode:
				case CodeAlgorithm.Basic:
				case CodeAlgorithm.Advanced:
					alphabet = info.gln();
					break;
				default:
					continue;
			}
			if (alphabet == null)
				alphabet = StringTable.erk(-510138539);
			if (alphabet.Length >= (int)candidate && builder[0] == alphabet[(int)candidate])
			{
				algorithm = candidate;
				break;
			}
		}
		LogMessage(StringTable.erk(-510184109), new object[] { algorithm, alphabet });
		if (alphabet == null)
			return null;
		builder.Remove(0, 1);
		if (builder.Length == 0)
			return null;

		// The last character is a check character. It must equal the alphabet character at index
		// (ByteEncoder.dyc of the decoded bytes) mod (alphabet length - 1).
		char checkChar = builder[builder.Length - 1];
		builder.Length = builder.Length - 1;
		if (builder.Length == 0)
			return null;
		byte[] data = ByteEncoder.dya(builder.ToString(), alphabet);
		byte seed = data[0];
		if (alphabet[ByteEncoder.dyc(data) % (alphabet.Length - 1)] != checkChar)
		{
			LogMessage(StringTable.erk(-510184259), new object[0]);
			return null;
		}

		// The first decoded byte is a seed that is XORed into every other byte and then dropped.
		// After that, the prefix bytes and then the pass code bytes are removed by repeating XOR,
		// so a code made with a pass code decodes only when the same pass code is given.
		for (int i = 1; i < data.Length; i++)
			data[i] ^= seed;
		byte[] trimmed = new byte[data.Length - 1];
		Array.Copy(data, 1, trimmed, 0, trimmed.Length);
		data = trimmed;
		if (prefix != null)
			XorCycle(data, Encoding.UTF8.GetBytes(prefix));
		if (passCode != null)
			XorCycle(data, Encoding.UTF8.GetBytes(passCode));

		try
		{
			// Each algorithm decoder gets the framed bytes. A decoder exception is logged and
			// returns null instead of throwing.
			switch (algorithm)
			{
				case CodeAlgorithm.ActivationCode:
					data = DecodeActivation(data, this);
					break;
				case CodeAlgorithm.Advanced:
					data = DecodeAdvanced(data, this);
					break;
				case CodeAlgorithm.Basic:
					data = DecodeBasic(data, this);
					break;
				case CodeAlgorithm.Simple:
					data = DecodeSimple(data, this);
					break;
				case CodeAlgorithm.SerialNumber:
					data = DecodeSerial(data, this);
					break;
			}
		}
		catch (Exception ex)
		{
			LogMessage(StringTable.erk(-510184299), new object[] { ex.ToString() });
			if (contextOptions.IsActive())
				LogValidationFailure(StringTable.erk(-510157304), this, ex, ErrorSeverity.High, new object[0]);
			return null;
		}

		// The decoder's last byte must equal the low byte of ByteEncoder.dyb over all the bytes
		// before it; the returned payload leaves that checksum byte out.
		byte checksum = (byte)ByteEncoder.dyb(data, 0, data.Length - 1);
		if (data[data.Length - 1] != checksum)
		{
			LogMessage(StringTable.erk(-510184221), new object[0]);
			return null;
		}
		byte[] result = new byte[data.Length - 1];
		Array.Copy(data, 0, result, 0, result.Length);
		LogMessage(StringTable.erk(-510184199), new object[0]);
		return result;
	}

	/// <summary>
	/// Grows the delay DecodeCode sleeps: 0 becomes 1, then it rises by 1 up to 60, then by 100
	/// until it reaches 65535 or more. So the 61st failure waits 160 ms. It always returns false so
	/// callers can return it directly.
	/// </summary>
	private bool RecordFailure()
	{
		if (badAttemptDelay == 0)
			badAttemptDelay = 1;
		else if (badAttemptDelay < 60)
			badAttemptDelay++;
		else if (badAttemptDelay < 65535)
			badAttemptDelay += 100;
		lastBadAttempt = DateTime.Now;
		return false;
	}

	/// <summary>
	/// Resets the delay only when the last failure is more than two minutes old; it always returns
	/// true.
	/// </summary>
	private bool CompleteSuccess()
	{
		if ((DateTime.Now - lastBadAttempt).TotalMinutes > 2d)
			badAttemptDelay = 0;
		return true;
	}

	/// <summary>
	/// Decodes a serial number with the serial info's algorithm. The first three payload bytes hold
	/// the number, and byte 3 must equal the low byte of ByteEncoder.dyb over bytes 0 to 2. Bytes
	/// after the fourth are returned as extra. The number must lie between glj() and glk() and be a
	/// multiple of gll() steps from glj(). For example, with 1000 and 5, 1010 passes and 1012
	/// fails.
	/// </summary>
	public bool TryReadSerial(string serialNumber, SerialNumberInfo info, out int value, out byte[] extra)
	{
		extra = null;
		value = -1;
		LogMessage(StringTable.erk(-510184248), new object[] { SecureLicense.gje(serialNumber) });
		if (serialNumber == null)
			return false;
		byte[] data = DecodeCode(serialNumber, null, info, new CodeAlgorithm[] { info.glm() });
		if (data == null)
			return RecordFailure();
		if (data.Length < 4)
			return RecordFailure();

		byte check = data[3];
		// Byte 3 is zeroed before checking and converting, so the value read is only the 24-bit
		// number in bytes 0 to 2.
		data[3] = 0;
		if (check != (ByteEncoder.dyb(data, 0, 3) & 255))
		{
			LogMessage(StringTable.erk(-510184394), new object[0]);
			return RecordFailure();
		}
		if (data.Length > 4)
		{
			extra = new byte[data.Length - 4];
			Array.Copy(data, 4, extra, 0, extra.Length);
		}
		value = BitConverter.ToInt32(data, 0);
		if (value > 16777215)
		{
			LogMessage(StringTable.erk(-510184426), new object[0]);
			return RecordFailure();
		}
		if (value < info.glj() || value > info.glk())
		{
			LogMessage(StringTable.erk(-510184333), new object[0]);
			return RecordFailure();
		}
		if ((value - info.glj()) % info.gll() != 0)
		{
			LogMessage(StringTable.erk(-510184355), new object[0]);
			return RecordFailure();
		}
		badAttemptDelay = 0;
		LogMessage(StringTable.erk(-510183498), new object[0]);
		return CompleteSuccess();
	}

	/// <summary>
	/// Decodes a limit code with the license's pass code and serial info. The code must give
	/// exactly 12 bytes: a hash of the limit id, the counter value and a packed date. A wrong
	/// length or id hash counts as a failed attempt.
	/// </summary>
	public bool TryReadLimitExpiry(string code, ILimitCounter counter, out int value, out DateTime expires)
	{
		value = 0;
		expires = DateTime.MinValue;
		Guard.fkc(code, StringTable.erk(-510184186));
		Guard.fkc(counter, StringTable.erk(-510139246));
		Limit limit = counter as Limit;
		byte[] data = DecodeCode(code, limit.__n209aa0d36c98d1ee509f7010().gjz(), limit.__n209aa0d36c98d1ee509f7010().gjy(), new CodeAlgorithm[] { counter.__n53507f8a4105d9efffeff11f() });
		if (data == null)
			return RecordFailure();
		if (data.Length != 12)
			return RecordFailure();
		if (ByteEncoder.dya(limit.ger()) != BitConverter.ToInt32(data, 0))
			return RecordFailure();

		value = BitConverter.ToInt32(data, 4);
		// The packed date holds the year minus 2000 in bits 0 to 9, the month in bits 10 to 13 and
		// the day above them. Year offset 25, month 3 and day 15 pack as 25 + 3×1024 + 15×16384 =
		// 248857. The last two steps keep the same wall-clock value but mark it as UTC.
		int packedDate = BitConverter.ToInt32(data, 8);
		DateTime local = new DateTime(2000 + (packedDate & 1023), packedDate >> 10 & 15, packedDate >> 14);
		DateTime utc = local.ToUniversalTime();
		expires = utc.AddTicks(local.Ticks - utc.Ticks);
		return CompleteSuccess();
	}

	/// <summary>
	/// Also rejects a code whose expiry is set and earlier than the current context's expiry date,
	/// which is now when none is configured. It clears the value and reports a validation failure
	/// either way.
	/// </summary>
	public bool TryValidateLimit(string code, ILimitCounter counter, out int value)
	{
		DateTime expires;
		if (!TryReadLimitExpiry(code, counter, out value, out expires))
		{
			ReportValidation(StringTable.erk(-510183546), counter, false, new object[0]);
			return false;
		}
		if (expires != DateTime.MinValue && expires < SecureLicenseProvider.GetCurrentContext().GetExpiryDate())
		{
			ReportValidation(StringTable.erk(-510183525), counter, false, new object[0]);
			value = 0;
			return false;
		}
		return true;
	}

	/// <summary>
	/// Takes the larger of the counter's two values, XORs bytes 1 to 3 of its little-endian form
	/// with 85 while leaving byte 0 as is, and encodes the result with the license's alphabet.
	/// </summary>
	public string ComputeLimitCode(ILimitCounter counter)
	{
		byte[] bytes = BitConverter.GetBytes(Math.Max(counter.__n61d8e08445170e29b75bb767(), counter.__n73bcaf24f8e1e9fa6b3f8dca()));
		byte mask = 85;
		bytes[1] ^= mask;
		bytes[2] ^= mask;
		bytes[3] ^= mask;
		return ByteEncoder.dya(bytes, counter.__n209aa0d36c98d1ee509f7010().gjy().gln());
	}

	public bool IsLimitOutOfRange(ILimitCounter counter)
	{
		int minimum, maximum, value;
		counter.__nb71720e4ffefa26bb7a34177(this, out minimum, out maximum, out value);
		return value < minimum || value > maximum;
	}

	/// <summary>
	/// Tries the code with the license's pass code and then without one. Bytes 2 and 3 must be
	/// bytes 0 and 1 XORed with 255 minus the profile code. For example, profile code 5 gives 250,
	/// so 0x12 must be paired with 0xE8. Byte 4 is the profile code, bytes 0 and 1 match the low 16
	/// bits of the seed's hash, and the date at byte 5 packs like limit codes.
	/// </summary>
	public bool TryReadActivation(string activationCode, ActivationLimit limit, ActivationProfile profile, string seed, out DateTime expires)
	{
		expires = DateTime.MinValue;
		Guard.fkc(activationCode, StringTable.erk(-510184186));
		Guard.fkc(limit, StringTable.erk(-510139246));
		Guard.fkc(profile, StringTable.erk(-510139314));
		byte[] data = DecodeCode(activationCode, limit.__n209aa0d36c98d1ee509f7010().gjz(), limit.__n209aa0d36c98d1ee509f7010().gjy(), new CodeAlgorithm[] { limit.GetCodeAlgorithm() });
		if (data == null)
			data = DecodeCode(activationCode, null, limit.__n209aa0d36c98d1ee509f7010().gjy(), new CodeAlgorithm[] { limit.GetCodeAlgorithm() });
		if (data == null || data.Length < 6)
			return RecordFailure();

		activationCode = activationCode.ToUpper();
		int profileCode = profile.gam();
		if (data[2] != (byte)(data[0] ^ 255 - profileCode))
			return RecordFailure();
		if (data[3] != (byte)(data[1] ^ 255 - profileCode))
			return RecordFailure();
		if (data[4] != (byte)profileCode)
			return RecordFailure();
		if (BitConverter.ToUInt16(data, 0) != (ushort)ByteEncoder.dyc(Encoding.UTF8.GetBytes(seed == null ? profile.gag() : seed)))
			return RecordFailure();

		int packedDate = BitConverter.ToInt32(data, 5);
		DateTime local = new DateTime(2000 + (packedDate & 1023), packedDate >> 10 & 15, packedDate >> 14);
		DateTime utc = local.ToUniversalTime();
		expires = utc.AddTicks(local.Ticks - utc.Ticks);
		return CompleteSuccess();
	}

	/// <summary>
	/// Builds a 12-byte block from the low two bytes of the license's pass code hash and of the
	/// profile hash (all ones without a profile), plus 8 bytes of expiry ticks. The ticks are fixed
	/// on the first call per context. The block is encrypted with the activation key and a zero IV.
	/// </summary>
	public string BuildActivationCode(ActivationLimit limit)
	{
		Guard.fkc(limit, StringTable.erk(-510139246));
		int licenseHash = ByteEncoder.dyb(limit.__n209aa0d36c98d1ee509f7010().gjz());
		long ticks = activationTicks;
		if (ticks == 0L)
		{
			activationTicks = SecureLicenseProvider.GetCurrentContext().GetExpiryDate().Ticks;
			ticks = activationTicks;
		}
		int profileHash = -1;
		if (limit.GetActiveProfile() != null)
			profileHash = ByteEncoder.dyb(limit.GetActiveProfile().gaf());

		byte[] block = new byte[12];
		Array.Copy(BitConverter.GetBytes(licenseHash), 0, block, 0, 2);
		Array.Copy(BitConverter.GetBytes(profileHash), 0, block, 2, 2);
		Array.Copy(BitConverter.GetBytes(ticks), 0, block, 4, 8);
		using (SymmetricAlgorithm algorithm = CryptoHelper.fop(false))
		{
			algorithm.IV = new byte[16];
			algorithm.Key = UnprotectKey(activationKey);
			block = algorithm.CreateEncryptor().TransformFinalBlock(block, 0, block.Length);
		}

		// The 18-byte frame holds marker 63, the 16 cipher bytes, and a copy of the first cipher
		// byte at the end. A dash is inserted every sixth position, so the text is grouped in
		// fives. The prefix is then added, with its own dash when it has none, and the code is
		// cached per limit.
		byte[] framed = new byte[18];
		framed[0] = 63;
		Array.Copy(block, 0, framed, 1, block.Length);
		Array.Copy(block, 0, framed, 17, 1);
		StringBuilder code = new StringBuilder(ByteEncoder.dya(framed, limit.__n209aa0d36c98d1ee509f7010().gjy().gln(), -1, 0, framed.Length, true));
		for (int i = 5; i < code.Length; i += 6)
			code.Insert(i, '-');
		if (limit.__n209aa0d36c98d1ee509f7010().gjy().glf() != null && limit.__n209aa0d36c98d1ee509f7010().gjy().glf().IndexOf('-') == -1)
			code.Insert(0, '-');
		code.Insert(0, limit.__n209aa0d36c98d1ee509f7010().gjy().glf());
		activationCodes[limit] = code.ToString();
		return code.ToString();
	}
	#endregion

	#region Server
	/// <summary>
	/// When the options report IsTrialAllowed, no call is made and a blocked result is returned.
	/// Otherwise a failed call is retried only for limits implementing IRetryPolicy, waiting 1
	/// second before each retry. For example, 3 retries mean at most 4 calls and 3 seconds of
	/// waiting.
	/// </summary>
	public ServerResult CallServer(string method, string url, Limit limit, SecureLicense license, PropertyBag properties, bool silent)
	{
		Guard.fkc(method, StringTable.erk(-510183428));
		Guard.fkc(url, StringTable.erk(-510153623));
		if (GetOptions().IsTrialAllowed())
		{
			ServerResult blocked = new ServerResult(false, new LicenseException(StringTable.erk(-510133180)), null, false);
			blocked.gls(true);
			return blocked;
		}
		ServerResult result = CallServerOnce(method, url, limit, license, properties, silent);
		if (!result.gls())
		{
			IRetryPolicy retryPolicy = limit as IRetryPolicy;
			if (retryPolicy == null || retryPolicy.GetServerRetries() <= 0)
				return result;
			for (int i = 0; i < retryPolicy.GetServerRetries(); i++)
			{
				Thread.Sleep(1000);
				ServerResult retried = CallServerOnce(method, url, limit, license, properties, silent);
				if (retried.gls())
					return retried;
			}
		}
		return result;
	}

	/// <summary>
	/// Makes one server call, re-entering the loop only when TryConfigureProxy sets up a new proxy.
	/// The resolved address is logged only for diagnostics, and lookup failures are ignored.
	/// </summary>
	private ServerResult CallServerOnce(string method, string url, Limit limit, SecureLicense license, PropertyBag properties, bool silent)
	{
		Uri serviceUri = CryptoHelper.foq(url, this);
		try
		{
			IPAddress[] addresses = Dns.GetHostAddresses(new Uri(url).Host);
			LogMessage(StringTable.erk(-510183474), new object[] { addresses[0] });
		}
		catch
		{
		}

		LicenseServerProxy proxy = new LicenseServerProxy();
		if (properties == null)
			properties = new PropertyBag();
		// The machine identity from adk goes under the primary key, or under an alternate key when
		// the caller already filled the primary one. Type, assembly, expiry, file version, mode
		// flags and prefixed restrictions are then added.
		if (properties[StringTable.erk(-510138685)] == null)
			properties[StringTable.erk(-510138685)] = adk.fut().fus(false, (byte[])null);
		else
			properties[StringTable.erk(-510183634)] = adk.fut().fus(false, (byte[])null);
		properties[StringTable.erk(-510183680)] = targetType.FullName;
		properties[StringTable.erk(-510183649)] = targetType.Assembly.FullName;
		properties[StringTable.erk(-510183562)] = targetType.Assembly.GetName().Name;
		properties[StringTable.erk(-510183603)] = targetType.Assembly.GetName().Version.ToString();
		if (GetOptions().GetExpiry() != DateTime.MinValue)
			properties[StringTable.erk(-510183761)] = GetOptions().GetExpiry().ToString(StringTable.erk(-510183751));
		AssemblyFileVersionAttribute fileVersion = Attribute.GetCustomAttribute(targetType.Assembly, typeof(AssemblyFileVersionAttribute)) as AssemblyFileVersionAttribute;
		if (fileVersion != null)
			properties[StringTable.erk(-510183807)] = fileVersion.Version;
		properties[StringTable.erk(-510183697)] = IsDesignMode().ToString();
		properties[StringTable.erk(-510183738)] = IsRuntimeMode().ToString();
		foreach (DictionaryEntry restriction in GetOptions().GetRestrictions())
			properties[StringTable.erk(-510183723) + restriction.Key] = restriction.Value as string;

		proxy.Url = serviceUri.ToString();
		proxy.Proxy = AppDataPaths.dxv();
		proxy.AllowAutoRedirect = true;
		proxy.Timeout = AppDataPaths.dxx();
		ServicePointManager.FindServicePoint(proxy.Url, proxy.Proxy).Expect100Continue = false;

		// A fresh nonce goes with every call. When the options are active, its hash is sent too,
		// and the default 120000 ms timeout is stretched to 600000. A 255-marked response must
		// carry a signature over this nonce.
		string nonce = Guid.NewGuid().ToString(StringTable.erk(-510159603));
		if (GetOptions().IsActive())
		{
			byte[] nonceHash = ByteEncoder.dyb(Encoding.UTF8.GetBytes(nonce));
			properties[StringTable.erk(-510132251)] = Convert.ToBase64String(nonceHash);
			if (proxy.Timeout == 120000)
				proxy.Timeout = 600000;
		}

		bool success = true;
		bool replaced = false;
		Exception error = null;
		LicenseFile received = null;
		SecureLicense updated = null;
		// The license sent is the explicit one, else the limit's license, else the current
		// license. An explicit license must own the given limit, or the call throws before any
		// network traffic.
		SecureLicense requestLicense = license ?? (limit == null ? currentLicense : limit.__n209aa0d36c98d1ee509f7010());
		if (license != null && limit != null && !ReferenceEquals(license.gji().gfh(limit.ger()), limit))
			throw new LicenseException(StringTable.erk(-510183897));

		while (true)
		{
			try
			{
				byte[] payload = null;
				// License keys are loaded into every member before the whole license file is
				// serialized as the request payload.
				if (requestLicense != null)
				{
					foreach (SecureLicense member in requestLicense.gjg().gdl())
						LoadLicenseKey(member);
					using (MemoryStream stream = new MemoryStream())
					{
						requestLicense.gjg().gcy(stream);
						payload = stream.ToArray();
					}
				}

				byte[] response;
				ILicenseRequest request = limit as ILicenseRequest;
				// Requests that support it, while the options are not expiring, use the async call
				// polled every 100 ms. A cancelled context abandons the wait with an unsuccessful
				// result. All other calls block until the server answers.
				if (request == null || !request.cqa() || contextOptions.IsExpiring())
				{
					response = proxy.Dispatch(method, payload, requestLicense == null ? null : requestLicense.gjh(), limit == null ? null : limit.ger(), requestLicense == null ? null : requestLicense.gja(), Thread.CurrentThread.CurrentUICulture.ToString(), properties.dkf(), nonce);
				}
				else
				{
					IAsyncResult pending = proxy.BeginDispatch(method, payload, requestLicense == null ? null : requestLicense.gjh(), limit == null ? null : limit.ger(), requestLicense == null ? null : requestLicense.gja(), Thread.CurrentThread.CurrentUICulture.Name, properties.dkf(), nonce, null, null);
					WaitHandle[] handles = new WaitHandle[] { pending.AsyncWaitHandle };
					while (!pending.IsCompleted)
					{
						WaitHandle.WaitAny(handles, 100, false);
						if (cancelled)
							return new ServerResult(false, null, null, false);
					}
					response = proxy.EndDispatch(pending);
				}

				LogMessage(StringTable.erk(-510183914), new object[] { response });
				// An empty response fails. A 255 marker is a signed acknowledgement that keeps
				// success true without returning a file. Any other response is a license file,
				// owned by this context, whose location is taken from the request license or built
				// next to it from the license id.
				if (response == null || response.Length == 0)
				{
					success = false;
				}
				else if (response[0] == 255)
				{
					LogMessage(StringTable.erk(-510183813), new object[0]);
					VerifyHeaderSignature(nonce, response);
				}
				else
				{
					LogMessage(StringTable.erk(-510183851), new object[0]);
					using (MemoryStream stream = new MemoryStream(response))
					{
						received = new LicenseFile();
						received.gcx(stream);
						AddLicenseFile(received);
					}
					if (received.gdk() == SaveLocations.OriginalLocation)
						received._location = requestLicense.gjg().gde();
					if (received._location == null)
					{
						if (requestLicense.gjg().gde() != null)
						{
							string location = requestLicense.gjg().gde();
							if (location.StartsWith(StringTable.erk(-510135949)))
								location = location.Substring(9);
							received._location = Path.Combine(Path.GetDirectoryName(location), requestLicense.gjh() + StringTable.erk(-510136076));
						}
						else
						{
							received._location = CryptoHelper.fou(requestLicense.gjh() + StringTable.erk(-510136076));
						}
					}

					success = received.gdl().Count > 0;
					// The returned file replaces the current one when it carries the replace flag,
					// differs by gda(), or lacks the requested license. It also does so when the
					// updated license holds scoped entries none of which match this limit. Scoped
					// entries are matched on their first 16 characters, and all of them are
					// removed from the updated license afterwards.
					if (success)
					{
						if (received.gdc()[StringTable.erk(-510185035)] == StringTable.erk(-510155784))
						{
							replaced = true;
							received.gdc().Remove(StringTable.erk(-510185035));
						}
						else if (received.gda() != requestLicense.gjg().gda() || received.gdl().gkz(requestLicense.gjh()) == null)
						{
							replaced = true;
						}
						else
						{
							updated = received.gdl().gkz(requestLicense.gjh());
							bool hasScoped = false;
							bool matchesScope = false;
							string scope = limit == null ? string.Empty : StringTable.erk(-510185088) + limit.ger();
							foreach (DictionaryEntry entry in updated.gjl())
							{
								string key = entry.Key as string;
								if (key != null && string.Compare(key, 0, StringTable.erk(-510184986), 0, 16, true) == 0)
								{
									hasScoped = true;
									if (string.Compare(scope, key, true) != 0)
									{
										replaced = true;
										break;
									}
									matchesScope = true;
								}
							}
							replaced |= hasScoped && !matchesScope;
							LogMessage(StringTable.erk(-510184961), new object[] { replaced, hasScoped, matchesScope });
						}
						if (updated != null)
							updated.gjl().djz(StringTable.erk(-510184986));
					}
				}
				if (!success)
					error = new LicenseException(StringTable.erk(-510183976));
			}
			catch (ThreadAbortException)
			{
				success = false;
			}
			catch (SoapException ex)
			{
				if (TryConfigureProxy(ex, silent, proxy))
					continue;
				if (GetOptions().IsActive())
					error = new LicenseException(ValidationRecord.gpv(ex, this), ex);
				else
					error = new LicenseException(ValidationRecord.gpv(ex, this));
				success = false;
			}
			catch (WebException ex)
			{
				if (TryConfigureProxy(ex, silent, proxy))
					continue;
				if (GetOptions().IsActive())
					error = new LicenseException(ex.ToString(), ex, ErrorSeverity.Normal, new object[0]);
				else
					error = new LicenseException(ex.Message, ex, ErrorSeverity.Normal, new object[0]);
				success = false;
			}
			catch (Exception ex)
			{
				if (TryConfigureProxy(ex, silent, proxy))
					continue;
				error = ex;
				success = false;
			}
			break;
		}

		// A replacing file is applied through gcx and ApplyLicenseFile, keeping the updated
		// license's id as the active one. A server notice is removed from the license and shown
		// once outside design mode. Files that are kept are only verified.
		if (replaced)
		{
			if (received != null)
				received.gcx(this, true);
			ApplyLicenseFile(received, updated == null ? null : updated.gjh());
		}
		if (updated != null && updated.gjl()[StringTable.erk(-510185156)] != null)
		{
			string notice = updated.gjl()[StringTable.erk(-510185156)];
			updated.gjl().Remove(StringTable.erk(-510185156));
			try
			{
				if (!IsDesignMode())
				{
					ErrorDialog dialog = new ErrorDialog((string)null, notice, StringTable.erk(-510185193), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageDialogFlags.SupportButtons, (object)null);
					ShowFormModal(dialog);
				}
			}
			catch (Exception)
			{
			}
		}
		if (!replaced && received != null)
		{
			foreach (SecureLicense member in received.gdl())
				VerifyLicense(member);
		}
		return new ServerResult(success, error, updated, replaced);
	}

	/// <summary>
	/// Offers proxy credentials only when UI is allowed, the call is not silent and
	/// CryptoHelper.fop judges the error to be proxy related. After OK, the proxy settings are
	/// reloaded and true asks the caller to send again.
	/// </summary>
	private bool TryConfigureProxy(Exception error, bool silent, LicenseServerProxy proxy)
	{
		if (!CanShowUi())
			return false;
		if (!silent && CryptoHelper.fop(error, this))
		{
			try
			{
				using (ProxyAuthForm dialog = new ProxyAuthForm(new Uri(proxy.Url), StringTable.erk(-510185097)))
				{
					if (ShowFormModal(dialog) == DialogResult.OK)
					{
						proxy.Proxy = AppDataPaths.dxv();
						return true;
					}
				}
			}
			catch (Exception ex)
			{
				ErrorDialog.cey(ex);
			}
		}
		return false;
	}
	#endregion

	#region License Methods
	/// <summary>
	/// Records a Low-severity entry for the switch, verifies the file and makes it the current
	/// file. Each member joins the license collection. Without an active license id, the limit
	/// flags of every member where gkc() is false are reset. It returns Retry so the caller
	/// validates again.
	/// </summary>
	public ValidationResult ApplyLicenseFile(LicenseFile file, string licenseId)
	{
		Guard.fkc(file, StringTable.erk(-510134735));
		LogValidationFailure(StringTable.erk(-510185124), currentLicense, null, ErrorSeverity.Low, new object[0]);
		VerifyLicense(file);
		licenseFile = file;
		if (licenseId != null)
			activeLicense = file.gdl().gkz(licenseId);
		else
			activeLicense = null;
		foreach (SecureLicense member in file.gdl())
		{
			licenses.glb(member);
			if (activeLicense == null && !member.gkc())
			{
				foreach (Limit limit in member.gji().gff(typeof(ILicenseLimit), true, false))
					((ILicenseLimit)limit).__nb04bd12ad085f8f59217512b(false);
			}
		}
		licenseFile.gcx(this, false);
		return ValidationResult.Retry;
	}

	/// <summary>
	/// A license without a file is put into a new one, and a missing signature gets a StringTable
	/// default. The license then becomes current and this context the process-wide active instance.
	/// A result other than Valid from giu is returned; otherwise the result comes from the
	/// license's limits.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public ValidationResult ValidateSecureLicense(SecureLicense license)
	{
		if (license == null)
			throw new ArgumentNullException(StringTable.erk(-510185293));
		if (license.gjg() == null)
		{
			LicenseFile file = new LicenseFile();
			file.gdl().gkz(license);
		}
		if (license.gjb() == null)
			license.giv(StringTable.erk(-510185338));
		SetCurrentLicense(license);
		activeInstance = this;
		ValidationResult result = license.giu(this);
		if (result != ValidationResult.Valid)
			return result;
		return license.gji().gfh(this);
	}

	/// <summary>
	/// Returns the first candidate code that reads as a serial for a license in the current file
	/// where gkc() is false and gka() is true. A cryptographic error ends the search with null.
	/// </summary>
	public string FindActivatedKey()
	{
		try
		{
			foreach (string candidate in GetCandidateCodes())
			{
				foreach (SecureLicense license in GetCurrentLicense().gjg().gdl())
				{
					int value;
					byte[] extra;
					if (!license.gkc() && license.gka() && TryReadSerial(candidate, license.gjy(), out value, out extra))
						return candidate;
				}
			}
			return null;
		}
		catch (CryptographicException)
		{
			return null;
		}
	}

	/// <summary>
	/// Both arguments are required. The first candidate that reads as an activation code for the
	/// profile's limit with this seed is returned.
	/// </summary>
	public string FindKeyForProfile(ActivationProfile profile, string seed)
	{
		if (profile == null)
			throw new ArgumentNullException(StringTable.erk(-510185233));
		if (seed == null || seed.Length == 0)
			throw new ArgumentNullException(StringTable.erk(-510185230));
		try
		{
			foreach (string candidate in GetCandidateCodes())
			{
				DateTime expires;
				if (TryReadActivation(candidate, profile.gaq(), profile, seed, out expires))
					return candidate;
			}
			return null;
		}
		catch (CryptographicException)
		{
			return null;
		}
	}

	/// <summary>
	/// Returns the first candidate that passes limit validation, which also reports each rejected
	/// candidate as a validation failure.
	/// </summary>
	public string FindKeyForLimit(ILimitCounter counter)
	{
		if (counter == null)
			throw new ArgumentNullException(StringTable.erk(-510185223));
		try
		{
			foreach (string candidate in GetCandidateCodes())
			{
				int value;
				if (TryValidateLimit(candidate, counter, out value))
					return candidate;
			}
			return null;
		}
		catch (CryptographicException)
		{
			return null;
		}
	}

	/// <summary>
	/// Candidates come only when the current file has licenses with prefixes. Each line of the
	/// ByteEncoder.dyc text is checked for the first prefix it contains, and the code is cut at the
	/// next space, tab or quote. For example, with prefix "ABC", the line key "ABC-12345" x yields
	/// ABC-12345. An ExternalException returns what was collected so far.
	/// </summary>
	private List<string> GetCandidateCodes()
	{
		List<string> codes = new List<string>();
		try
		{
			if (GetCurrentLicense() == null)
				return codes;
			List<string> prefixes = new List<string>();
			foreach (SecureLicense license in GetCurrentLicense().gjg().gdl())
			{
				if (!license.gkc() && license.gjy().glf() != null)
					prefixes.Add(license.gjy().glf());
			}
			if (prefixes.Count == 0)
				return codes;

			string text = ByteEncoder.dyc(StringTable.erk(-510151526)) as string;
			if (text == null || text.Length == 0)
				return codes;
			foreach (string rawLine in text.Split(new char[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries))
			{
				string line = rawLine.Trim();
				foreach (string prefix in prefixes)
				{
					int start = line.IndexOf(prefix);
					if (start != -1)
					{
						int end = line.IndexOfAny(new char[] { ' ', '\t', '\'', '"' }, start);
						if (end != -1)
							line = line.Substring(start, end - start);
						else if (start > 0)
							line = line.Substring(start);
						codes.Add(line);
						break;
					}
				}
			}
			return codes;
		}
		catch (ExternalException)
		{
			return codes;
		}
	}

	/// <summary>
	/// The stored value is read from the current user's key, or from the machine's key when the
	/// user key or its value is missing. It is decoded with a fixed alphabet and decrypted with the
	/// xor key. If it is exactly 8 bytes of UTC ticks still in the future, the options are
	/// activated. Every failure is ignored, and the plain key is cleared.
	/// </summary>
	internal void LoadStoredLicense()
	{
		byte[] key = null;
		try
		{
			using (HandleScope scope = new HandleScope())
			{
				string stored;
				RegistryKey userKey = Registry.CurrentUser.OpenSubKey(StringTable.erk(-510158841), false);
				try
				{
					RegistryKey registryKey = userKey;
					if (registryKey == null || registryKey.GetValue(StringTable.erk(-510132251)) == null)
						registryKey = Registry.LocalMachine.OpenSubKey(StringTable.erk(-510158841), false);
					if (registryKey == null)
						return;
					stored = registryKey.GetValue(StringTable.erk(-510132251)) as string;
					if (stored == null)
						return;
				}
				finally
				{
					if (userKey != null)
						userKey.Dispose();
				}

				key = UnprotectKey(xorKey);
				byte[] decoded;
				using (SymmetricAlgorithm algorithm = CryptoHelper.fop(false))
				{
					algorithm.IV = new byte[16];
					algorithm.Key = key;
					byte[] encoded = ByteEncoder.dya(stored, StringTable.erk(-510138539));
					decoded = algorithm.CreateDecryptor().TransformFinalBlock(encoded, 0, encoded.Length);
				}
				if (decoded == null || decoded.Length != 8)
					return;
				if (new DateTime(BitConverter.ToInt64(decoded, 0), DateTimeKind.Utc) > DateTime.UtcNow)
					GetOptions().Activate();
			}
		}
		catch
		{
		}
		finally
		{
			if (key != null)
				Array.Clear(key, 0, key.Length);
		}
	}
	#endregion

	#region Decoders
	/// <summary>
	/// Reverses the whole array, then reverses its first (last byte mod (length - 2)) bytes. For 6
	/// bytes ending in 13, 13 mod 4 = 1 leaves that second step without effect.
	/// </summary>
	private byte[] DecodeSimple(byte[] data, SecureLicenseContext context)
	{
		Array.Reverse(data);
		Array.Reverse(data, 0, data[data.Length - 1] % (data.Length - 2));
		return data;
	}

	/// <summary>
	/// Repeating XOR with the temporary xor key, which is cleared before returning.
	/// </summary>
	private byte[] DecodeBasic(byte[] data, SecureLicenseContext context)
	{
		int position = 0;
		byte[] key = UnprotectKey(xorKey);
		for (int i = 0; i < data.Length; i++)
		{
			data[i] ^= key[position++];
			if (position == key.Length)
				position = 0;
		}
		if (key.Length % data.Length == 0)
			position++;
		Array.Clear(key, 0, key.Length);
		return data;
	}

	/// <summary>
	/// Decrypts with the xor key and a zero IV through a CryptoStream; a wrong key or padding makes
	/// FlushFinalBlock throw, which DecodeCode turns into null.
	/// </summary>
	private byte[] DecodeAdvanced(byte[] data, SecureLicenseContext context)
	{
		using (MemoryStream output = new MemoryStream())
		using (SymmetricAlgorithm algorithm = CryptoHelper.fop(false))
		{
			algorithm.Key = UnprotectKey(xorKey);
			algorithm.IV = new byte[16];
			using (CryptoStream crypto = new CryptoStream(output, algorithm.CreateDecryptor(), CryptoStreamMode.Write))
			{
				crypto.Write(data, 0, data.Length);
				crypto.Flush();
				crypto.FlushFinalBlock();
				output.Flush();
				algorithm.Clear();
				crypto.Clear();
			}
			return output.ToArray();
		}
	}

	/// <summary>
	/// XORs with the serial key using index i mod 31 for a 32-byte key, so its last byte is never
	/// used. The first and last bytes form a two-byte seed and the second-to-last byte is the start
	/// index, with 255 meaning 1. The middle bytes get ten rounds of backward XOR with the
	/// alternating seed.
	/// </summary>
	private byte[] DecodeSerial(byte[] data, SecureLicenseContext context)
	{
		byte[] key = UnprotectKey(serialKey);
		for (int i = 0; i < data.Length; i++)
			data[i] ^= key[i % (key.Length - 1)];
		Array.Clear(key, 0, key.Length);

		byte[] seed = new byte[2];
		byte[] body = new byte[data.Length - 3];
		Array.Copy(data, 1, body, 0, body.Length);
		seed[1] = data[0];
		seed[0] = data[data.Length - 1];
		int index = data[data.Length - 2];
		if (index == 255)
			index = seed.Length - 1;
		if (index < 0 || index > seed.Length)
			return data;

		for (int round = 0; round < 10; round++)
		{
			if (index == -1)
				index = seed.Length - 1;
			for (int i = body.Length - 1; i >= 0; i--)
			{
				body[i] ^= seed[index--];
				if (index == -1)
					index = seed.Length - 1;
			}
			// When the body length is even, the index moves back one extra step each round,
			// shifting which seed byte begins the next pass.
			if ((data.Length - 3) % seed.Length == 0)
				index--;
		}
		return body;
	}

	/// <summary>
	/// Decrypts with the activation key and a zero IV, the reverse of the encryption in
	/// BuildActivationCode.
	/// </summary>
	private byte[] DecodeActivation(byte[] data, SecureLicenseContext context)
	{
		using (SymmetricAlgorithm algorithm = CryptoHelper.fop(false))
		{
			algorithm.Key = UnprotectKey(activationKey);
			algorithm.IV = new byte[16];
			return algorithm.CreateDecryptor().TransformFinalBlock(data, 0, data.Length);
		}
	}
	#endregion

	private sealed partial class FormHolder
	{
		/// <summary>
		/// Lets the delegate that ShowLimit marshals to the UI thread reach the form it must show.
		/// </summary>
		public LicenseForm Form;
	}

	private sealed partial class ResultHolder
	{
		/// <summary>
		/// Set by the callback passed to ShowLimit; stays Unknown when no callback fires.
		/// </summary>
		public ActionResult Outcome;
	}

	private sealed partial class PendingRequest
	{
		/// <summary>
		/// Ties a request to its not-yet-started worker thread and to the context that registered
		/// it.
		/// </summary>
		public ILicenseRequest Request;
		public Thread Worker;
		public SecureLicenseContext Owner;
	}

	private sealed partial class CallbackForwarder
	{
		private ActionCallback callback;
		private ILicenseLimit limit;

		/// <summary>
		/// Keeps the limit and the caller's callback so ShowLimit can hand its Forward method to
		/// the form as the pending view callback.
		/// </summary>
		public CallbackForwarder(ILicenseLimit limit, ActionCallback callback)
		{
			this.limit = limit;
			this.callback = callback;
		}
	}
}
