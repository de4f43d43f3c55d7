/*
 * Declares four enumerations, each tagged with a fixed GUID through GuidAttribute for COM interop,
 * and gives every member an explicit integer value.
 */
namespace SelveVan
{
	using System.Runtime.InteropServices;
	
	/// <summary>
	/// Enumeration SelveVan.TxActiveFormBorderStyle
	/// </summary>
	[GuidAttribute("EADE9A4F-DCE8-4C6B-AE74-0D3763BF009D")]
	public enum TxActiveFormBorderStyle
	{
		/// <summary>
		/// Explicit values keep each member's integer the same if members are reordered or added.
		/// </summary>
		afbNone = 0,
		afbSingle = 1,
		afbSunken = 2,
		afbRaised = 3,
	}
	
	/// <summary>
	/// Enumeration SelveVan.TxHelpType
	/// </summary>
	[GuidAttribute("BFAF4FF6-4424-4A26-BE60-8836D8028CC3")]
	public enum TxHelpType
	{
		htKeyword = 0,
		htContext = 1,
	}
	
	/// <summary>
	/// Enumeration SelveVan.TxMouseButton
	/// </summary>
	[GuidAttribute("91B94680-BE9C-4EDD-9811-5C27D5997E54")]
	public enum TxMouseButton
	{
		mbLeft = 0,
		mbRight = 1,
		mbMiddle = 2,
	}
	
	/// <summary>
	/// Enumeration SelveVan.TxPrintScale
	/// </summary>
	[GuidAttribute("909E0818-540D-4E7A-9867-0A2571F38164")]
	public enum TxPrintScale
	{
		/// <summary>
		/// Zero is the default value of an unassigned TxPrintScale field.
		/// </summary>
		poNone = 0,
		poProportional = 1,
		poPrintToFit = 2,
	}
}
