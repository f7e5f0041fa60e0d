using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.InteropServices;

using devDept.Graphics;

/// <summary>
/// Represents an error code together with its readable information.
/// </summary>
public sealed class ErrorInfo
{
	/// <summary>
	/// These flags make FormatMessage read the system message table, leave %1-style inserts
	/// unexpanded, and allocate the output buffer itself. That is why the buffer is passed by
	/// reference and freed after use.
	/// </summary>
	private const int FORMAT_MESSAGE_ALLOCATE_BUFFER = 0x00000100;
	private const int FORMAT_MESSAGE_IGNORE_INSERTS = 0x00000200;
	private const int FORMAT_MESSAGE_FROM_SYSTEM = 0x00001000;

	private ErrorCode code;
	private string symbol;
	private string category;
	private string group;
	private string description;

	/// <summary>
	/// The error code.
	/// </summary>
	public ErrorCode GetCode()
	{
		return this.code;
	}

	private void SetCode(ErrorCode value) {
		this.code = value;
	}

	/// <summary>
	/// The error code value converted to <see cref="int"/>.
	/// </summary>
	public int GetValue()
	{
		return this.GetCode().ikj();
	}

	/// <summary>
	/// The symbol of the error.
	/// </summary>
	public string GetSymbol()
	{
		return this.symbol;
	}

	private void SetSymbol(string value) {
		this.symbol = value;
	}

	/// <summary>
	/// The category of the error.
	/// </summary>
	public string GetCategory()
	{
		return this.category;
	}

	private void SetCategory(string value) {
		this.category = value;
	}

	/// <summary>
	/// The group of the error.
	/// </summary>
	public string GetGroup()
	{
		return this.group;
	}

	private void SetGroup(string value) {
		this.group = value;
	}

	/// <summary>
	/// A readable description of the error.
	/// </summary>
	public string GetDescription()
	{
		return this.description;
	}

	/// <summary>
	/// Sets the readable description of the error.
	/// </summary>
	public void SetDescription(string value) {
		this.description = value;
	}

	/// <summary>
	/// Returns a value indicating whether this instance is equal to a specified object. 
	/// </summary>
	/// <param name="other">An object to compare with this instance.</param>
	/// <returns><see langword="true"/> if <paramref name="other"/> is a <see cref="ErrorInfo"/> object and its value is the same as this instance; otherwise, <see langword="false"/>.</returns>
	public bool IsSameCode(ErrorInfo other) {
		// If parameter is null return false. 
		if ((object)other == null) return false;
		// Optimization for a common success case. 
		if ((object)this == (object)other) return true;
		// Return true if the fields match. 
		return other.GetCode().Equals(this.GetCode());
	}

	/// <summary>
	/// Returns a value indicating whether this instance is equal to a specified object. 
	/// </summary>
	/// <param name="obj">An object to compare with this instance.</param>
	/// <returns><see langword="true"/> if <paramref name="obj"/> is a <see cref="ErrorInfo"/> and its value is the same as this instance; otherwise, <see langword="false"/>.</returns>
	public override bool Equals(object obj) {
		// If parameter is null return false. 
		if (obj == null) return false;

		// Optimization for a common success case. 
		if ((object)this == obj) return true;

		// If run-time types are not exactly the same, return false.
		if (obj.GetType() != typeof(ErrorInfo)) return false;

		// Return true if the fields match.
		return IsSameCode((ErrorInfo)obj);
	}

	/// <returns>A hash code for the current <see cref="ErrorCode"/> object.</returns>
	public override int GetHashCode() {
		// The hash uses only the code, matching Equals and IsSameCode, which also compare only the
		// code.
		return this.GetCode().GetHashCode();
	}

	/// <returns>A string that represents the current <see cref="ErrorInfo"/> object.</returns>
	public override string ToString() {
		// The arguments are passed in this order: numeric code, symbol, category, group,
		// description.
		return String.Format(ResourceText.eaj(1921741066), this.GetCode().ikj(), this.GetSymbol(), this.GetCategory(), this.GetGroup(), this.GetDescription());
	}

	/// <summary>
	/// Performs an implicit conversion from <see cref="ErrorInfo"/> to <see cref="ErrorCode"/>.
	/// </summary>
	/// <param name="info">The argument from which <paramref name="info"/>.<see cref="GetCode()"/> is used.</param>
	/// <returns>The result of the conversion.</returns>
	public static implicit operator ErrorCode(ErrorInfo info) {
		return info.GetCode();
	}

	/// <summary>
	/// Performs an explicit conversion from <see cref="ErrorInfo"/> to <see cref="Int32"/>.
	/// </summary>
	/// <param name="info">The argument from which <paramref name="info"/>.<see cref="GetValue()"/> is used.</param>
	/// <returns>The result of the conversion.</returns>
	public static explicit operator Int32(ErrorInfo info) {
		return info.GetCode().ikj();
	}

	/// <summary>
	/// Performs an explicit conversion from <see cref="ErrorInfo"/> to <see cref="UInt32"/>.
	/// </summary>
	/// <param name="info">The argument from which <paramref name="info"/>.<see cref="GetValue()"/> is used.</param>
	/// <returns>The result of the conversion.</returns>
	public static explicit operator UInt32(ErrorInfo info) {
		// Under the default unchecked context, negative codes wrap to large unsigned values. For
		// example, -2147467259 becomes 0x80004005.
		return (UInt32)info.GetCode().ikj();
	}

	/// <summary>
	/// Compares the error code value of an <see cref="ErrorInfo"/> and an <see cref="ErrorCode"/>.
	/// </summary>
	/// <param name="info">The <see cref="ErrorInfo"/>.</param>
	/// <param name="code">The <see cref="ErrorCode"/> to compare with.</param>
	/// <returns><see langword="true"/> if the values are equal; otherwise <see langword="false"/>.</returns>
	public static bool operator ==(ErrorInfo info, ErrorCode code) {
		// A null info never equals any code.
		if ((object)info == null) return false;
		return (info.GetCode().ikj() == code.ikj());
	}

	/// <summary>
	/// Compares the error code value of an <see cref="ErrorInfo"/> and an <see cref="ErrorCode"/>.
	/// </summary>
	/// <param name="info">The <see cref="ErrorInfo"/>.</param>
	/// <param name="code">The <see cref="ErrorCode"/> to compare with.</param>
	/// <returns><see langword="true"/> if the values are different; otherwise <see langword="false"/>.</returns>
	public static bool operator !=(ErrorInfo info, ErrorCode code) {
		if ((object)info == null) return false;
		return !(info.GetCode().ikj() == code.ikj());
	}

	/// <summary>
	/// syncRoot guards both pendingTypes and knownCodes. Every read or write of either collection
	/// happens under this lock.
	/// </summary>
	private static readonly object syncRoot = new object();
	private static readonly List<Type> pendingTypes = new List<Type>();
	private static readonly Dictionary<ErrorCode, ErrorInfo> knownCodes = new Dictionary<ErrorCode, ErrorInfo>();

	/// <summary>
	/// Registers a type where static <see cref="ErrorInfo"/>-fields are located. This type will be searched to identify <see cref="ErrorInfo"/>-values. The search is done when <see cref="FromCode"/> is called for the first time.
	/// </summary>
	public static void RegisterType(Type type)
	{
		lock (syncRoot)
		{
			// A type registered twice is scanned only once.
			if (!pendingTypes.Contains(type))
				pendingTypes.Add(type);
		}
	}

	/// <summary>
	/// Returns the <see cref="ErrorInfo"/> instance for an <see cref="ErrorCode"/>. If unknown, a generic instance will be created.
	/// </summary>
	/// <param name="code">The error code to look up.</param>
	/// <returns>A matching <see cref="ErrorInfo"/> instance. If no match was found, a new but generic instance will be created.</returns>
	public static ErrorInfo FromCode(ErrorCode code)
	{
		ErrorInfo result;

		lock (syncRoot)
		{
			// Registered types are scanned lazily on the next lookup, then cleared. Types
			// registered later are scanned on the lookup after their registration.
			if (pendingTypes.Count > 0)
			{
				foreach (Type t in pendingTypes)
					LoadFields(t);
				pendingTypes.Clear();
			}

			// Unknown codes are not cached. Each call builds a new generic instance, and Equals
			// still treats two such instances as equal by code.
			if (!knownCodes.TryGetValue(code, out result))
			{
				result = new ErrorInfo(code, ResourceText.eaj(1921716171), ResourceText.eaj(1921716171), ResourceText.eaj(1921716171), null);
			}

			// Setting the description mutates the shared registered instance, so the system
			// message is fetched at most once per known code. If no message exists, a fixed
			// resource text is stored instead.
			if (result.GetDescription() == null)
			{
				string s = GetSystemMessage(code.ikj());
				result.SetDescription(s ?? ResourceText.eaj(1921716171));
			}
		}

		return result;
	}

	private static void LoadFields(Type type) {
		var fields = type.GetTypeInfo().DeclaredFields;
		foreach (var f in fields)
		{
			// Only public static fields of exactly this type count. When two fields share a code,
			// the first one scanned wins.
			if ((f.FieldType == typeof(ErrorInfo))
				&& (f.IsPublic)
				&& (f.IsStatic))
			{
				var val = (ErrorInfo)f.GetValue(null);
				if (!knownCodes.ContainsKey(val.GetCode()))
				{
					knownCodes.Add(val.GetCode(), val);
				}
			}
		}
	}

	private static string GetSystemMessage(int messageId) {
		IntPtr msgBuffer = IntPtr.Zero;

		// The return value is ignored. On failure msgBuffer stays zero, PtrToStringUni then yields
		// null, and FreeHGlobal does nothing.
		FormatMessage(
			FORMAT_MESSAGE_FROM_SYSTEM
			| FORMAT_MESSAGE_IGNORE_INSERTS
			| FORMAT_MESSAGE_ALLOCATE_BUFFER,
			IntPtr.Zero,
			messageId,
			0,
			ref msgBuffer,
			0,
			IntPtr.Zero);

		string result = Marshal.PtrToStringUni(msgBuffer);
		Marshal.FreeHGlobal(msgBuffer);

		return result;
	}

	[DllImport("kernel32.dll", EntryPoint = "FormatMessageW")]
	private static extern uint FormatMessage(int dwFlags, IntPtr lpSource, int dwMessageId, int dwLanguageId, ref IntPtr lpBuffer, int nSize, IntPtr ppArguments);

	/// <summary>
	/// Creates a new instance of the <see cref="ErrorInfo"/> type.
	/// </summary>
	/// <param name="code">
	/// The error code.
	/// </param>
	/// <param name="symbol">
	/// The symbol of the error.
	/// </param>
	/// <param name="category">
	/// The category of the error.
	/// </param>
	/// <param name="group">
	/// The group of the error.
	/// </param>
	/// <param name="description">
	/// <para>A readable description of the error.</para>
	/// <para>Default value for this parameter is <see langword="null"/>.</para>
	/// </param>
	public ErrorInfo(ErrorCode code, string symbol, string category, string group, string description = null) {
		this.SetCode(code);
		this.SetSymbol(symbol);
		this.SetCategory(category);
		this.SetGroup(group);
		this.SetDescription(description);
	}
}
