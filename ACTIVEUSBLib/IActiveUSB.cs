/*
 * Declares a COM interface so that managed code can call an external COM component through typed
 * methods. The runtime supplies every body, and each call is forwarded to that component. The
 * members fall into a few groups: calls keyed by a name string (features, files), calls keyed by
 * pixel coordinates passed as shorts, and calls keyed by frame indices (sequences and video).
 * Results come back as primitives, as BSTR strings, or as VARIANTs that the caller must cast.
 * Several members come in start and stop or open and close pairs, and many take C# optional
 * parameters whose defaults are compiled into the calling code.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using stdole;

namespace ACTIVEUSBLib
{
	/// <summary>
	/// ComImport with this Guid binds the interface to the component's COM interface. With no
	/// InterfaceType attribute, the runtime treats it as dual, so early-bound calls go through
	/// vtable slots in declaration order and late-bound calls go through the DispId values.
	/// Reordering, inserting or removing members shifts every later slot. ComConversionLoss marks
	/// that the managed signatures do not carry all of the COM type information, so returns such as
	/// GetItemList's IntPtr are left for the caller to interpret.
	/// </summary>
	[ComImport]
	[Guid("F762827C-CF21-4350-996F-A4BC012B8D3C")]
	[TypeLibType(4160)]
	[ComConversionLoss]
	public interface IActiveUSB
	{
		/// <summary>
		/// SpecialName together with the let_ prefix exposes a COM property-put accessor as a plain
		/// method. The argument must be an OLE IFontDisp from stdole, not a System.Drawing.Font.
		/// Negative DispIds lie in the reserved range used for stock properties and methods.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[DispId(-512)]
		void let_Font([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] IFontDisp pFont);

		/// <summary>
		/// The short result is passed back from the component as it is, and this declaration gives
		/// it no meaning.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1)]
		short Grab();

		/// <summary>
		/// Also uses a reserved negative DispId, like let_Font.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-552)]
		void AboutBox();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[DispId(93)]
		void let_OverlayFont([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] IFontDisp pFont);

		/// <summary>
		/// This and the next thirteen members form seven Min/Max pairs on consecutive DispIds 120
		/// to 133. Each returns a float bound, so a caller that clamps a value before setting it
		/// reads both ends of the pair.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(120)]
		float GetExposureTimeMin();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(121)]
		float GetExposureTimeMax();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(122)]
		float GetGainMin();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(123)]
		float GetGainMax();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(124)]
		float GetBlackLevelMin();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(125)]
		float GetBlackLevelMax();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(126)]
		float GetBalanceRatioMin();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(127)]
		float GetBalanceRatioMax();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(128)]
		float GetGammaMin();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(129)]
		float GetGammaMax();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(130)]
		float GetAcquisitionFrameRateMin();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(131)]
		float GetAcquisitionFrameRateMax();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(132)]
		float GetTriggerDelayMin();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(133)]
		float GetTriggerDelayMax();

		/// <summary>
		/// The name is marshaled as a BSTR, and the float result comes back by value. Integer and
		/// 64-bit values have their own accessors further down.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(151)]
		float GetFeature([In] [MarshalAs(UnmanagedType.BStr)] string name);

		/// <summary>
		/// A float holds only 24 bits of mantissa. For example, 16777217 converts to 16777216.0f
		/// before the call, so large integer settings belong in SetFeatureInt or SetFeature64.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(152)]
		void SetFeature([In] [MarshalAs(UnmanagedType.BStr)] string name, [In] float value);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(153)]
		float GetFeatureMin([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(154)]
		float GetFeatureMax([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(155)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetFeatureString([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(156)]
		void SetFeatureString([In] [MarshalAs(UnmanagedType.BStr)] string name, [In] [MarshalAs(UnmanagedType.BStr)] string value);

		/// <summary>
		/// MarshalAs(UnmanagedType.Struct) on an object return means a VARIANT. The runtime unpacks
		/// it into a managed object, and a SAFEARRAY inside arrives as a System.Array. The caller
		/// has to cast the result to the element type it expects.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(157)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetEnumList([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(158)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetCategoryList();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(159)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetFeatureList([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(160)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetFeatureType([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(161)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetFeatureAccess([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(162)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetFeatureTip([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(163)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetFeatureDescription([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(164)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetFeatureDependents([In] [MarshalAs(UnmanagedType.BStr)] string name);

		/// <summary>
		/// If visibility is omitted, 2 is compiled into the call site.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(165)]
		void SetFeatureTree([In] int handler, [In] short visibility = 2);

		/// <summary>
		/// The increment comes back as an int, even though GetFeature and its Min and Max return
		/// floats.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(166)]
		int GetFeatureIncrement([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(167)]
		bool IsFeatureAvailable([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(170)]
		float GetFPS();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(171)]
		float GetFPSAcquired();

		/// <summary>
		/// The timestamp is a double, unlike the float rate readings above it.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(172)]
		double GetTimestamp();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(173)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetFeatureRepresentation([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(174)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetFeatureVisibility([In] [MarshalAs(UnmanagedType.BStr)] string name);

		/// <summary>
		/// DispIds 476 and 477 sit between 174 and 176. The vtable slot follows declaration
		/// position, not DispId, so these two must stay here even though their numbers are out of
		/// sequence.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(476)]
		int GetFeatureInt([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(477)]
		void SetFeatureInt([In] [MarshalAs(UnmanagedType.BStr)] string name, [In] int value);

		/// <summary>
		/// A double keeps 53 bits of mantissa. For example, 9007199254740993 reads back as
		/// 9007199254740992, so 64-bit values above 2^53 lose their low bits.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(176)]
		double GetFeature64([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(177)]
		void SetFeature64([In] [MarshalAs(UnmanagedType.BStr)] string name, [In] double value);

		/// <summary>
		/// The chunk contents come back as a VARIANT, while the size is a separate int query. A
		/// caller reading the chunk pairs the two by the same name.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(178)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetChunkPointer([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(179)]
		int GetChunkSize([In] [MarshalAs(UnmanagedType.BStr)] string name);

		/// <summary>
		/// ElementSize is a short and is passed with the name both here and in SetFeatureArray.
		/// Reads and writes of the same feature therefore take the same element size.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(180)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetFeatureArray([In] [MarshalAs(UnmanagedType.BStr)] string name, [In] short ElementSize);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(181)]
		void SetFeatureArray([In] [MarshalAs(UnmanagedType.BStr)] string name, [In] short ElementSize, [In] [MarshalAs(UnmanagedType.Struct)] object Val);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(183)]
		int GetBlockId();

		/// <summary>
		/// Offset and Length are signed 32-bit values, which caps addressable file positions at
		/// 2147483647. Data travels as a VARIANT.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(184)]
		void WriteFile([In] [MarshalAs(UnmanagedType.BStr)] string FileName, [In] int Offset, [In] int Length, [In] [MarshalAs(UnmanagedType.Struct)] object Data);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(185)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object ReadFile([In] [MarshalAs(UnmanagedType.BStr)] string FileName, [In] int Offset, [In] int Length);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(186)]
		int GetFileSize([In] [MarshalAs(UnmanagedType.BStr)] string FileName);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(187)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetFileAccessMode([In] [MarshalAs(UnmanagedType.BStr)] string FileName);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(188)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetFileList();

		/// <summary>
		/// The progress value is a float whose scale this declaration does not fix.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(189)]
		float GetFileTransferProgress();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(190)]
		void SetLensDistortion([In] float Alpha, [In] float Beta, [In] bool Bilinear);

		/// <summary>
		/// If type is omitted, 0 is sent.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(400)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetBarcode([In] short type = 0);

		/// <summary>
		/// Buffer crosses as a VARIANT marked [In], and nBytes gives the byte count separately from
		/// the buffer object.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(196)]
		void ReadBlock([In] int Offset, [In] [MarshalAs(UnmanagedType.Struct)] object Buffer, [In] int nBytes);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(197)]
		void WriteBlock([In] int Offset, [In] [MarshalAs(UnmanagedType.Struct)] object Buffer, int nBytes);

		/// <summary>
		/// If isPointer is omitted, false is sent. Either way the VARIANT result has to be cast by
		/// the caller.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(198)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetRawData([In] bool isPointer = false);

		/// <summary>
		/// Coordinates and sizes are shorts, so they span -32768 to 32767. An unchecked cast of
		/// 40000 to short gives -25536, so callers converting from int must check the range first.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(199)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetImageWindow([In] short x, [In] short y, [In] short sx, [In] short sy);

		/// <summary>
		/// A single pixel comes back as an int, while GetRGBPixel below returns a VARIANT instead.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(200)]
		int GetPixel([In] short x, [In] short y);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(201)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetRGBPixel([In] short x, [In] short y);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(202)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetImageLine([In] short y);

		/// <summary>
		/// The component index is a short, and this call returns one row as a VARIANT.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(203)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetComponentLine([In] short y, [In] short component);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(204)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetImageData();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(205)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetComponentData([In] short component);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(206)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetImagePointer([In] short x, [In] short y);

		/// <summary>
		/// If compression is omitted, 0 is sent.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(207)]
		void SaveImage([In] [MarshalAs(UnmanagedType.BStr)] string filepath, [In] int compression = 0);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(208)]
		void SoftTrigger();

		/// <summary>
		/// Width and height are ints, but the pixel accessors above take shorts. Dimensions above
		/// 32767 therefore cannot be addressed through them.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(210)]
		int GetWidth();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(211)]
		int GetHeight();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(212)]
		int GetBytesPerPixel();

		/// <summary>
		/// address is a signed int. Register addresses at or above 0x80000000 have to be passed
		/// through an unchecked cast, for example 0x80000000 becomes -2147483648.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(213)]
		int ReadRegister([In] int address);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(214)]
		void WriteRegister([In] int address, [In] int Val);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(215)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetCameraList();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(216)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetFormatList();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(217)]
		int GetBitsPerChannel();

		/// <summary>
		/// If timelapse and playrate are omitted, they are sent as 0f.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(219)]
		void StartCapture([In] [MarshalAs(UnmanagedType.BStr)] string filepath, [In] float timelapse = 0f, [In] float playrate = 0f);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(220)]
		void StopCapture();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(221)]
		void ShowCompressionDlg();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(222)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetCodecList();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(223)]
		void SetCodec([In] [MarshalAs(UnmanagedType.BStr)] string name);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(224)]
		void ShowCodecDlg();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(225)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetCodec();

		/// <summary>
		/// Calling with no arguments sends EnableCamList true and Page 0.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(226)]
		void ShowProperties([In] bool EnableCamList = true, [In] short Page = 0);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(227)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetDIB();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(228)]
		void SetImageWindow([In] short x, [In] short y, [In] [MarshalAs(UnmanagedType.Struct)] object value);

		/// <summary>
		/// The result is an OLE IPictureDisp from stdole, not a System.Drawing image. Converting it
		/// is up to the caller.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(231)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[return: ComAliasName("stdole.IPictureDisp")]
		IPictureDisp GetPicture();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(232)]
		void Draw();

		/// <summary>
		/// The Overlay methods take only geometry and a line width that defaults to 1, with no
		/// colour parameters. The Draw methods further down take colour and opacity.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(235)]
		void OverlayRectangle([In] short StartX, [In] short StartY, [In] short EndX, [In] short EndY, [In] short Width = 1);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(236)]
		void OverlayEllipse([In] short StartX, [In] short StartY, [In] short EndX, [In] short EndY, [In] short Width = 1);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(237)]
		void OverlayLine([In] short StartX, [In] short StartY, [In] short EndX, [In] short EndY, [In] short Width = 1);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(238)]
		void OverlayText([In] short x, [In] short y, [In] [MarshalAs(UnmanagedType.BStr)] string str);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(239)]
		void OverlayClear();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(240)]
		void OverlayPixel([In] short x, [In] short y);

		/// <summary>
		/// The list comes back as a raw IntPtr with its length in count. No marshaling is applied,
		/// so the caller reads the entries itself, for example with Marshal methods.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(250)]
		IntPtr GetItemList([In] int item, out int count);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(252)]
		void SetLUT([In] [MarshalAs(UnmanagedType.Struct)] object LUT, [In] short channels);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(253)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetLUT();

		/// <summary>
		/// Only the red gain is required. SetGains(1.5f) sends 1.5, -1, -1, -1 for red, green, blue
		/// and the second green.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(254)]
		void SetGains([In] float fRedGain, [In] float fGreenGain = -1f, [In] float fBlueGain = -1f, [In] float fGreenGain2 = -1f);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(255)]
		void SetDisplayRange([In] int Min, [In] int Max);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(256)]
		void SetCropArea([In] int SizeX, [In] int SizeY, [In] int OffsetX, [In] int OffsetY);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(258)]
		void LoadSettings([In] [MarshalAs(UnmanagedType.BStr)] string profile);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(259)]
		void SaveSettings([In] [MarshalAs(UnmanagedType.BStr)] string profile);

		/// <summary>
		/// Only red is required. DrawText(10, 20, "A", 255) sends red 255, green -1, blue -1 and
		/// opacity 100, and the same defaults apply to the other Draw methods.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(260)]
		void DrawText([In] short x, [In] short y, [In] [MarshalAs(UnmanagedType.BStr)] string str, [In] int red, [In] int green = -1, [In] int blue = -1, [In] short opacity = 100);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(261)]
		void DrawLine([In] short X1, [In] short Y1, [In] short X2, [In] short Y2, [In] short Width, [In] int red, [In] int green = -1, [In] int blue = -1, [In] short opacity = 100);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(262)]
		void DrawRectangle([In] short X1, [In] short Y1, [In] short X2, [In] short Y2, [In] short Width, [In] int red, [In] int green = -1, [In] int blue = -1, [In] short opacity = 100);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(263)]
		void DrawEllipse([In] short X1, [In] short Y1, [In] short X2, [In] short Y2, [In] short Width, [In] int red, [In] int green = -1, [In] int blue = -1, [In] short opacity = 100);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(264)]
		void DrawPixel([In] short x, [In] short y, [In] int red, [In] int green = -1, [In] int blue = -1, [In] short opacity = 100);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(265)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetHistogram([In] short component, [In] int bins = 256, [In] short step = 1);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(266)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetImageStat([In] short component, [In] short step = 1);

		/// <summary>
		/// The two trailing ints default to 0 when they are omitted.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(267)]
		void SetROI([In] int X1, [In] int Y1, [In] int X2, [In] int Y2, [In] int l1 = 0, [In] int l2 = 0);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(268)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetROI();

		/// <summary>
		/// If frames is omitted, 8 is sent with the mode.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(269)]
		void SaveBkg([In] short mode, [In] short frames = 8);

		/// <summary>
		/// Only the red bounds are required. The green and blue bounds default to 0.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(270)]
		void SetLevels([In] short minR, [In] short maxR, [In] short minG = 0, [In] short maxG = 0, [In] short minB = 0, [In] short maxB = 0);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(271)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetLevels();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(272)]
		void LoadImage([In] [MarshalAs(UnmanagedType.BStr)] string filepath);

		/// <summary>
		/// Unlike the Draw methods above, the DrawAlpha methods require red, green and blue, and
		/// only opacity defaults to 100.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(463)]
		void DrawAlphaText([In] short x, [In] short y, [In] [MarshalAs(UnmanagedType.BStr)] string str, [In] int red, int green, [In] int blue, [In] short opacity = 100);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(464)]
		void DrawAlphaLine([In] short X1, [In] short Y1, [In] short X2, [In] short Y2, [In] short Width, [In] int red, int green, [In] int blue, [In] short opacity = 100);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(465)]
		void DrawAlphaRectangle([In] short X1, [In] short Y1, [In] short X2, [In] short Y2, [In] short Width, [In] int red, [In] int green, int blue, [In] short opacity = 100);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(466)]
		void DrawAlphaEllipse([In] short X1, [In] short Y1, [In] short X2, [In] short Y2, [In] short Width, [In] int red, [In] int green, int blue, [In] short opacity = 100);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(467)]
		void DrawAlphaPixel([In] short x, [In] short y, [In] int red, [In] int green, [In] int blue, [In] short opacity = 100);

		/// <summary>
		/// This takes no arguments and sits on its own DispId 468, next to the other DrawAlpha
		/// members at 463 to 467.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(468)]
		void DrawAlphaClear();

		/// <summary>
		/// If Sound is omitted, false is sent.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(273)]
		void OpenVideo([In] [MarshalAs(UnmanagedType.BStr)] string filepath, [In] bool Sound = false);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(274)]
		void SetVideoPosition([In] int Frame, [In] short mode = 0);

		/// <summary>
		/// Calling with no arguments sends Start 0, End -1 and Increment 1.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(275)]
		void PlayVideo([In] int Start = 0, [In] int End = -1, [In] int Increment = 1);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(276)]
		void StopVideo();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(277)]
		void CloseVideo();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(278)]
		int GetVideoFrameCount();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(279)]
		int GetVideoPosition();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(280)]
		float GetVideoFPS();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(281)]
		void SetVideoFPS([In] float FPS);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(282)]
		void TriggerVideo();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(284)]
		void SetVideoSync([In] short mode);

		/// <summary>
		/// frames is required here, while timelapse defaults to 0f.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(285)]
		void StartSequenceCapture([In] int frames, [In] float timelapse = 0f);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(286)]
		void StopSequenceCapture();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(287)]
		void CreateSequence([In] int frames);

		/// <summary>
		/// The frame index is an int, while x and y are shorts with the same range limit as the
		/// live-image accessors.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(288)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetSequencePointer([In] int Frame, short x, short y);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(289)]
		int GetSequenceFrameCount();

		/// <summary>
		/// If Start and End are omitted, both are sent as 0. SaveSequence below adds FPS, which
		/// also defaults to 0f.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(290)]
		void LoadSequence([In] [MarshalAs(UnmanagedType.BStr)] string filepath, [In] int Start = 0, [In] int End = 0);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(291)]
		void SaveSequence([In] [MarshalAs(UnmanagedType.BStr)] string filepath, [In] int Start = 0, [In] int End = 0, [In] float FPS = 0f);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(292)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[return: ComAliasName("stdole.IPictureDisp")]
		IPictureDisp GetSequencePicture([In] int Frame);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(293)]
		int GetSequencePixel([In] int Frame, [In] short x, [In] short y);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(294)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetSequenceRawData([In] int Frame, [In] bool isPointer = false);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(295)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetSequenceWindow([In] int Frame, [In] short x, [In] short y, [In] short sx, [In] short sy);

		/// <summary>
		/// The per-frame timestamp is a double, matching GetTimestamp for the live image.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(296)]
		double GetSequenceTimestamp([In] int Frame);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(297)]
		void PauseSequenceCapture([In] bool value);

		/// <summary>
		/// Only Quality is required. The other four settings are sent as -1 unless given.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(298)]
		void SetCodecProperties([In] int Quality, [In] int DataRate = -1, [In] int KeyFrameRate = -1, [In] int PFramesPerKey = -1, [In] int WindowSize = -1);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(299)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetCodecProperties();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(301)]
		void SetVideoVolume([In] short value);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(302)]
		short GetVideoVolume();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(401)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetAudioList();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(402)]
		void SetAudioSource([In] short value);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(403)]
		short GetAudioSource();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(404)]
		void ShowAudioDlg();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(405)]
		void SetAudioLevel([In] float level);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(406)]
		float GetAudioLevel();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(407)]
		float GetVolume([In] short channel);

		/// <summary>
		/// If size is omitted, 0 is sent. StartVideoCapture below likewise sends frames 0,
		/// timelapse 0f and playrate 0f when called with no arguments.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(420)]
		void CreateVideo([In] [MarshalAs(UnmanagedType.BStr)] string filepath, [In] int size = 0);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(421)]
		void StartVideoCapture([In] int frames = 0, [In] float timelapse = 0f, [In] float playrate = 0f);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(422)]
		void StopVideoCapture();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(423)]
		void PauseVideoCapture([In] bool value);

		/// <summary>
		/// The nine floats are positional and go in the order Rr, Rg, Rb, Gr, Gg, Gb, Br, Bg, Bb,
		/// so callers must supply the coefficients in exactly that order.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(424)]
		void SetColorMatrix([In] float Rr, [In] float Rg, [In] float Rb, [In] float Gr, [In] float Gg, [In] float Gb, [In] float Br, [In] float Bg, [In] float Bb);

		/// <summary>
		/// The two addresses are BSTR strings and the frame rate is a float. If tunnelOverHttp is
		/// omitted, false is sent.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(425)]
		void SetWebStreamer([In] [MarshalAs(UnmanagedType.BStr)] string srcAddress, [In] [MarshalAs(UnmanagedType.BStr)] string dstAddress, [In] float frameRate, [In] short Quality, [In] bool tunnelOverHttp = false);
	}
}
