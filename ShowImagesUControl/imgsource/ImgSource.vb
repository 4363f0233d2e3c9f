Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Namespace imgsource

''' <summary>
''' Callers never create an instance. Every Declare statement is implicitly Shared and every
''' DllImport method is marked Shared, so calls take the form ImgSource.Name(...). Friend keeps all
''' of it inside this assembly, and the nested structures are named ImgSource.RGBQUAD,
''' ImgSource.Rect and so on from outside the class.
''' </summary>
Friend Class ImgSource

    '-- ENTERING IMGSOURCE(BMP).H:
    Public Declare Function IS40_DestroyReadBMPLines Lib "_ISource40.dll" Alias "_IS40_DestroyReadBMPLines" (ByVal hSingle As Integer) As Integer
    ''' <summary>
    ''' The Integer result is returned as the native side produced it. A failing native call raises
    ''' no exception, so callers test the returned value themselves.
    ''' </summary>
    Public Declare Function IS40_DestroyWriteBMPLines Lib "_ISource40.dll" Alias "_IS40_DestroyWriteBMPLines" (ByVal hSingle As Integer) As Integer
    ''' <summary>
    ''' Each ByRef Integer passes the address of the caller's own variable, so width, height and bit
    ''' depth land directly in those variables. IS4DPIStruct holds only doubles and an unsigned
    ''' integer, so it is blittable and goes by address as well. Its marshaled size is 24 bytes: 8 +
    ''' 8 + 4, padded up to a multiple of 8.
    ''' </summary>
    Public Declare Function IS40_GetBMPDims Lib "_ISource40.dll" Alias "_IS40_GetBMPDims" (ByVal hSource As Integer, ByRef puWidth As Integer, ByRef puHeight As Integer, ByRef puBitDepth As Integer, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' pPal carries a single address. To receive a whole palette, pass the first element of an
    ''' RGBQUAD array, for example pal(0) of a 256-entry array. Because each RGBQUAD is four
    ''' blittable bytes, the native code then sees the array's contiguous storage, so the array must
    ''' hold every entry the call may write.
    ''' </summary>
    Public Declare Function IS40_GetBMPPalette Lib "_ISource40.dll" Alias "_IS40_GetBMPPalette" (ByVal hSource As Integer, ByRef pPalColors As Integer, ByRef pPal As RGBQUAD, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' The Integer returned here has the same type as the hSingle parameter of IS40_ReadNextBMPLine
    ''' and IS40_DestroyReadBMPLines. Width and height arrive through the ByRef parameters during
    ''' this call, so row buffers can be sized before the first row is requested.
    ''' </summary>
    Public Declare Function IS40_InitReadBMPLines Lib "_ISource40.dll" Alias "_IS40_InitReadBMPLines" (ByVal hSource As Integer, ByRef puWidth As Integer, ByRef puHeight As Integer, ByRef pPal As RGBQUAD) As Integer
    ''' <summary>
    ''' All sizes and counts go ByVal as signed 32-bit Integers, so nothing above 2,147,483,647 can
    ''' be expressed. pPal and pDPIStruct travel by address exactly as in the read declarations
    ''' above.
    ''' </summary>
    Public Declare Function IS40_InitWriteBMPLines Lib "_ISource40.dll" Alias "_IS40_InitWriteBMPLines" (ByVal hDest As Integer, ByVal uWidth As Integer, ByVal iHeight As Integer, ByVal uBitsPerPixel As Integer, ByVal uColors As Integer, ByRef pPal As RGBQUAD, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' uBitsPerPixel goes in by value while width and height come back through ByRef variables. The
    ''' Integer result is returned unchanged. Where it carries an address, New IntPtr(result)
    ''' converts it for Marshal.Copy without any risk of overflow.
    ''' </summary>
    Public Declare Function IS40_ReadBMP Lib "_ISource40.dll" Alias "_IS40_ReadBMP" (ByVal hSource As Integer, ByRef puWidth As Integer, ByRef puHeight As Integer, ByVal uBitsPerPixel As Integer, ByRef pPal As RGBQUAD, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' pRow is ByRef Integer, so the native side stores a 32-bit address into the caller's variable
    ''' instead of filling a managed array. Copying the row out takes Marshal.Copy(New IntPtr(pRow),
    ''' rowBytes, 0, count); for a 24-bit row 640 pixels wide, count is 640 × 3 = 1920 bytes.
    ''' puRowIndex receives the index reported for that row.
    ''' </summary>
    Public Declare Function IS40_ReadNextBMPLine Lib "_ISource40.dll" Alias "_IS40_ReadNextBMPLine" (ByVal hSingle As Integer, ByRef pRow As Integer, ByRef puRowIndex As Integer) As Integer
    ''' <summary>
    ''' pImg is a raw 32-bit address, not an array. For pixels in a managed Byte array, pin it with
    ''' GCHandle.Alloc(buffer, GCHandleType.Pinned), pass AddrOfPinnedObject().ToInt32(), and free
    ''' the handle only after the call returns, because the garbage collector may move an unpinned
    ''' array. uInRowStride is the byte distance from the start of one row to the start of the next.
    ''' </summary>
    Public Declare Function IS40_WriteBMP Lib "_ISource40.dll" Alias "_IS40_WriteBMP" (ByVal hDest As Integer, ByVal pImg As Integer, ByVal uWidth As Integer, ByVal iHeight As Integer, ByVal uBitsPerPixel As Integer, ByVal uInRowStride As Integer, ByVal uColors As Integer, ByRef pPal As RGBQUAD, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Unlike the read side, pRow is ByVal here: the caller supplies the address of one row's
    ''' bytes, and that memory must stay pinned or unmanaged for the length of the call.
    ''' </summary>
    Public Declare Function IS40_WriteNextBMPLine Lib "_ISource40.dll" Alias "_IS40_WriteNextBMPLine" (ByVal hSingle As Integer, ByVal pRow As Integer) As Integer

    '/**** CALLBACKS ****/
    Public Declare Function IS40_GetCallback Lib "_ISource40.dll" Alias "_IS40_GetCallback" (ByRef puUserData As Integer) As Integer
    ''' <summary>
    ''' pCallback is a function pointer typed as Integer. For a managed delegate, obtain it with
    ''' Marshal.GetFunctionPointerForDelegate and narrow it to Integer. Keep the delegate
    ''' referenced, for example in a Shared field, for as long as native code may call it; otherwise
    ''' the garbage collector can reclaim the delegate and the stored pointer goes stale. uUserData
    ''' is passed through ByVal unchanged.
    ''' </summary>
    Public Declare Sub IS40_SetCallback Lib "_ISource40.dll" Alias "_IS40_SetCallback" (ByVal pCallback As Integer, ByVal uUserData As Integer)

    ' TO RESET/ CANCEL an Allocation and Re-Allocation callback, pass NULLs.
    Public Declare Sub IS40_SetFileReadAllocCallbacks Lib "_ISource40.dll" Alias "_IS40_SetFileReadAllocCallbacks" (ByVal pAlloc As Integer, ByVal pReAlloc As Integer, _
                    ByVal pFree As Integer, ByVal uUserData As Integer)
    ''' <summary>
    ''' One more Integer-typed callback registration. A delegate behind pCB must outlive every JPG
    ''' read that might invoke it.
    ''' </summary>
    Public Declare Sub IS40_SetJPGProgressiveReadCallback Lib "_ISource40.dll" Alias "_IS40_SetJPGProgressiveReadCallback" (ByVal pCB As Integer, ByVal uUserData As Integer)

    '/**** CHANNELS ****/
    Public Declare Function IS40_AlphaBlendSolidColor Lib "_ISource40.dll" Alias "_IS40_AlphaBlendSolidColor" (ByVal pRGBA As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByVal clrBlend As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' fAmount is an 8-byte Double passed by value. This call is also in place, on the one buffer
    ''' at pImage.
    ''' </summary>
    Public Declare Function IS40_BlendSolidColor Lib "_ISource40.dll" Alias "_IS40_BlendSolidColor" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByVal clrBlend As Integer, ByVal fAmount As Double, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' pInputPlanes is ByRef Integer. Passing planes(0) of an Integer array therefore hands over
    ''' the address of the array's storage: a run of 32-bit plane addresses. Each plane those
    ''' addresses point at must stay pinned or unmanaged until the call returns.
    ''' </summary>
    Public Declare Function IS40_CombineImageChannels Lib "_ISource40.dll" Alias "_IS40_CombineImageChannels" (ByRef pInputPlanes As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uInRowStride As Integer, ByVal pOutput As Integer, ByVal uOutRowStride As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_CombineRGBAndAToRGBA Lib "_ISource40.dll" Alias "_IS40_CombineRGBAndAToRGBA" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRGBRowStride As Integer, ByVal pAlpha As Integer, ByVal uARowStride As Integer, ByVal pRGBA As Integer, ByVal uRGBARowStride As Integer, ByVal uFillAlpha As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' The order array goes by address with its element count alongside, so callers pass order(0)
    ''' and order.Length. Input and output have separate addresses and strides, so their row padding
    ''' may differ.
    ''' </summary>
    Public Declare Function IS40_ReorderChannels Lib "_ISource40.dll" Alias "_IS40_ReorderChannels" (ByVal pInput As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uInRowStride As Integer, ByVal pOutput As Integer, ByVal uOutRowStride As Integer, ByRef pOrderArray As Integer, ByVal uOrderArraySize As Integer) As Integer
    ''' <summary>
    ''' Only one buffer address and one stride are declared, so any reordering happens in place in
    ''' the caller's memory.
    ''' </summary>
    Public Declare Function IS40_RGBAToBGRA Lib "_ISource40.dll" Alias "_IS40_RGBAToBGRA" (ByVal pRGBA As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' In place, like the RGBA form above, but with three bytes per pixel: a 10-pixel row holds 30
    ''' bytes of pixels, and any extra bytes in uRowStride are padding.
    ''' </summary>
    Public Declare Function IS40_RGBToBGR Lib "_ISource40.dll" Alias "_IS40_RGBToBGR" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' The input holds three bytes per pixel, and the separate output must be sized for four. A 100
    ''' × 50 image needs output rows of at least 100 × 4 = 400 bytes, 20,000 bytes in all without
    ''' padding. uFillAlpha is a plain ByVal Integer.
    ''' </summary>
    Public Declare Function IS40_RGBToRGBA Lib "_ISource40.dll" Alias "_IS40_RGBToRGBA" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInRowStride As Integer, ByVal pRGBAOut As Integer, ByVal uOutRowStride As Integer, ByVal uFillAlpha As Integer) As Integer
    ''' <summary>
    ''' pOutPlanes passes an Integer array of caller-allocated plane addresses in the same way
    ''' CombineImageChannels receives its inputs. One uOutRowStride is shared by every output plane.
    ''' </summary>
    Public Declare Function IS40_SplitImage Lib "_ISource40.dll" Alias "_IS40_SplitImage" (ByVal pInput As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uInRowStride As Integer, ByRef pOutPlanes As Integer, ByVal uOutRowStride As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' iXOffset and iYOffset are signed Integers, so negative shifts can be expressed, while the
    ''' sizes and strides stay non-negative by convention. Input and output are separate buffers
    ''' with their own strides.
    ''' </summary>
    Public Declare Function IS40_ShiftImageChannels Lib "_ISource40.dll" Alias "_IS40_ShiftImageChannels" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uInRowStride As Integer, ByVal pOutImage As Integer, ByVal uOutRowStride As Integer, ByVal iXOffset As Integer, ByVal iYOffset As Integer, ByVal uBackGround As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Three buffers, each with its own stride: the combined RGBA input, the RGB output and the
    ''' alpha output. An output row for a 100-pixel image needs 300 bytes in the RGB buffer and 100
    ''' in the alpha buffer, before padding.
    ''' </summary>
    Public Declare Function IS40_SplitRGBAToRGBPlusA Lib "_ISource40.dll" Alias "_IS40_SplitRGBAToRGBPlusA" (ByVal pRGBA As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRGBARowStride As Integer, ByVal pRGB As Integer, ByVal uRGBRowStride As Integer, ByVal pAlpha As Integer, ByVal uARowStride As Integer, ByVal uFlags As Integer) As Integer

    '/**** COLOR ****/
    Public Declare Function IS40_8BitToRGB Lib "_ISource40.dll" Alias "_IS40_8BitToRGB" (ByVal p8Bit As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInRowStride As Integer, ByVal pRGB As Integer, ByVal uOutRowStride As Integer, ByVal uColors As Integer, ByRef pPal As RGBQUAD, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Same pattern as the RGB form, but each output pixel takes four bytes, so a 64-pixel row
    ''' needs at least 256 bytes.
    ''' </summary>
    Public Declare Function IS40_8BitToRGBA Lib "_ISource40.dll" Alias "_IS40_8BitToRGBA" (ByVal p8Bit As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInRowStride As Integer, ByVal pRGBA As Integer, ByVal uOutRowStride As Integer, ByVal uColors As Integer, ByRef pPal As RGBQUAD, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Two packed colours and a tolerance go ByVal, and an Integer comes back. Test the result with
    ''' &lt;&gt; 0 rather than comparing it with True, because True converts to -1 in Visual Basic.
    ''' </summary>
    Public Declare Function IS40_ColorCompare Lib "_ISource40.dll" Alias "_IS40_ColorCompare" (ByVal x As Integer, ByVal y As Integer, ByVal uTolerance As Integer) As Integer
    ''' <summary>
    ''' In place on pRGB: old colour, new colour and tolerance are all ByVal Integers, and no output
    ''' buffer is declared.
    ''' </summary>
    Public Declare Function IS40_ColorReplaceImage Lib "_ISource40.dll" Alias "_IS40_ColorReplaceImage" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uRowStride As Integer, ByVal clrOld As Integer, ByVal clrNew As Integer, ByVal uTolerance As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_CountImageColors Lib "_ISource40.dll" Alias "_IS40_CountImageColors" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uRowStride As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' The palette goes by address together with its entry count. The Integer result has the same
    ''' type as the hISCM parameter of IS40_FindClosestColor and IS40_DestroyColorMatcher.
    ''' </summary>
    Public Declare Function IS40_CreateColorMatcher Lib "_ISource40.dll" Alias "_IS40_CreateColorMatcher" (ByRef pPal As RGBQUAD, ByVal uPalColors As Integer) As Integer
    Public Declare Function IS40_DestroyColorMatcher Lib "_ISource40.dll" Alias "_IS40_DestroyColorMatcher" (ByVal hISCM As Integer) As Integer
    ''' <summary>
    ''' r, g and b are single unsigned bytes passed ByVal. A channel value outside 0–255 must be
    ''' clamped first, because CByte(300) throws OverflowException before the call is made.
    ''' </summary>
    Public Declare Function IS40_FindClosestColor Lib "_ISource40.dll" Alias "_IS40_FindClosestColor" (ByVal hISCM As Integer, ByVal r As Byte, ByVal g As Byte, ByVal b As Byte) As Integer
    Public Declare Function IS40_FindColorsUsedIn8BitImage Lib "_ISource40.dll" Alias "_IS40_FindColorsUsedIn8BitImage" (ByVal p8Bit As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByRef puColors As Integer) As Integer
    ' Note that the parameter puColorsFound should be checked after return, as it
    ' is set to the actual number of colors found.
    Public Declare Function IS40_Get8BitPaletteFromRGB Lib "_ISource40.dll" Alias "_IS40_Get8BitPaletteFromRGB" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByVal uColors As Integer, ByRef pPal As RGBQUAD, ByRef puColorsFound As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_GetFirstNColorsInRGB Lib "_ISource40.dll" Alias "_IS40_GetFirstNColorsInRGB" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByVal uColors As Integer, ByRef pPal As RGBQUAD, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' The output holds one bit per pixel, so each output row needs at least ceiling(width / 8)
    ''' bytes. A 100-pixel row needs 13 bytes, and 4 bits of the last byte are spare. Input and
    ''' output strides are separate, so the 8-bit input may be padded differently.
    ''' </summary>
    Public Declare Function IS40_GrayscaleTo1Bit Lib "_ISource40.dll" Alias "_IS40_GrayscaleTo1Bit" (ByVal pImg8 As Integer, ByVal w As Integer, ByVal h As Integer, ByVal uInRowStride As Integer, ByVal pImg1 As Integer, ByVal uOutRowStride As Integer, ByVal uMode As Integer, ByVal uParam As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_HSLToRGB Lib "_ISource40.dll" Alias "_IS40_HSLToRGB" (ByVal pInputD As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uOutRowStride As Integer, ByVal pOutput As Integer) As Integer
    ''' <summary>
    ''' h, s and l go ByVal as doubles. r, g and b are ByRef Integers, so the three results land in
    ''' the caller's variables.
    ''' </summary>
    Public Declare Function IS40_HSLToRGBSingle Lib "_ISource40.dll" Alias "_IS40_HSLToRGBSingle" (ByVal h As Double, ByVal s As Double, ByVal l As Double, ByRef r As Integer, ByRef g As Integer, ByRef b As Integer) As Integer
    Public Declare Function IS40_HSVToRGB Lib "_ISource40.dll" Alias "_IS40_HSVToRGB" (ByVal pInputD As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uOutRowStride As Integer, ByVal pOutput As Integer) As Integer
    ''' <summary>
    ''' Same shape as the HSL form: three doubles in, and three Integers written back through their
    ''' addresses.
    ''' </summary>
    Public Declare Function IS40_HSVToRGBSingle Lib "_ISource40.dll" Alias "_IS40_HSVToRGBSingle" (ByVal h As Double, ByVal s As Double, ByVal v As Double, ByRef r As Integer, ByRef g As Integer, ByRef b As Integer) As Integer
    ''' <summary>
    ''' In place on pInput. uChannelsPerPixel and uRowStride describe the layout, and no output
    ''' address is declared.
    ''' </summary>
    Public Declare Function IS40_ImageToGrayScale Lib "_ISource40.dll" Alias "_IS40_ImageToGrayScale" (ByVal pInput As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uChannelsPerPixel As Integer, ByVal uRowStride As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Writes to a separate output buffer with its own stride. A one-byte-per-pixel destination for
    ''' a 320-pixel row needs 320 bytes before padding.
    ''' </summary>
    Public Declare Function IS40_ImageToGrayScale8Bit Lib "_ISource40.dll" Alias "_IS40_ImageToGrayScale8Bit" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uInRowStride As Integer, ByVal pOutput As Integer, ByVal uOutRowStride As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' rw, gw and bw are ByVal doubles, for example the familiar 0.299, 0.587 and 0.114 luma
    ''' weights. Apart from these weights, the signature matches the unweighted 8-bit form.
    ''' </summary>
    Public Declare Function IS40_ImageToGrayScale8BitWeighted Lib "_ISource40.dll" Alias "_IS40_ImageToGrayScale8BitWeighted" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uInRowStride As Integer, ByVal pOutput As Integer, ByVal uOutRowStride As Integer, ByVal rw As Double, ByVal gw As Double, ByVal bw As Double, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_ImageToGrayScaleWeighted Lib "_ISource40.dll" Alias "_IS40_ImageToGrayScaleWeighted" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uChannelsPerPixel As Integer, ByVal uRowStride As Integer, ByVal rw As Double, ByVal gw As Double, ByVal bw As Double, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' bPadRows is a BOOL-style Integer: pass 1 or 0. Under Option Strict Off, passing the Visual
    ''' Basic value True converts to -1, which is still nonzero.
    ''' </summary>
    Public Declare Function IS40_Pack8BitBuffer Lib "_ISource40.dll" Alias "_IS40_Pack8BitBuffer" (ByVal pInput As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInRowStride As Integer, ByVal pOutput As Integer, ByVal uBPP As Integer, ByVal bPadRows As Integer, ByVal uOutRowStride As Integer) As Integer
    ''' <summary>
    ''' bFSDither is another Integer used as a flag, with 0 meaning off. puColorsUsed is written
    ''' back through its address, and pal must be an array large enough for uColors entries.
    ''' </summary>
    Public Declare Function IS40_QuantizeRGBATo8Bit Lib "_ISource40.dll" Alias "_IS40_QuantizeRGBATo8Bit" (ByVal pRGBA As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInRowStride As Integer, ByVal pOut8 As Integer, ByVal uOutRowStride As Integer, ByVal uColors As Integer, ByRef pal As RGBQUAD, ByVal bFSDither As Integer, ByRef puColorsUsed As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' uDitherStyle and uDitherErrorMax are plain ByVal Integers. The palette array behind pPal
    ''' needs room for uColors entries.
    ''' </summary>
    Public Declare Function IS40_QuantizeRGBTo8Bit Lib "_ISource40.dll" Alias "_IS40_QuantizeRGBTo8Bit" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInRowStride As Integer, ByVal p8Bit As Integer, ByVal uOutRowStride As Integer, ByVal uColors As Integer, ByRef pPal As RGBQUAD, ByVal uDitherStyle As Integer, ByVal uDitherErrorMax As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' There is no stride parameter, so rows are taken as tightly packed. In standard 16-bit
    ''' formats, 5-6-5 uses all 16 bits, while x555 uses 15 and leaves the top bit free: white is
    ''' &amp;HFFFF in 5-6-5 and &amp;H7FFF in x555 with that bit clear. Both flags are Integers
    ''' where 0 means false.
    ''' </summary>
    Public Declare Function IS40_RGB24ToRGB16 Lib "_ISource40.dll" Alias "_IS40_RGB24ToRGB16" (ByVal pRGB24 As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal pRGB16 As Integer, ByVal bX555 As Integer, ByVal bSetHighBitIn555 As Integer) As Integer
    ''' <summary>
    ''' Output is 1 bit per pixel with its own stride, so the ceiling(width / 8) sizing rule from
    ''' IS40_GrayscaleTo1Bit applies. uK is passed ByVal.
    ''' </summary>
    Public Declare Function IS40_RGBTo1Bit Lib "_ISource40.dll" Alias "_IS40_RGBTo1Bit" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInRowStride As Integer, ByVal p1Bit As Integer, ByVal uOutRowStride As Integer, ByVal uK As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Writes one byte per pixel into the p8Bit buffer and fills the palette array passed as its
    ''' first element.
    ''' </summary>
    Public Declare Function IS40_RGBTo8BitBestFit Lib "_ISource40.dll" Alias "_IS40_RGBTo8BitBestFit" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInRowStride As Integer, ByVal p8Bit As Integer, ByVal uOutRowStride As Integer, ByVal uColors As Integer, ByRef pPal As RGBQUAD, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_RGBTo8BitDithered Lib "_ISource40.dll" Alias "_IS40_RGBTo8BitDithered" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInRowStride As Integer, ByVal p8Bit As Integer, ByVal uOutRowStride As Integer, ByVal uColors As Integer, ByRef pal As RGBQUAD, ByVal uDitherStyle As Integer, ByVal uDitherErrorMax As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_RGBToHSL Lib "_ISource40.dll" Alias "_IS40_RGBToHSL" (ByVal pInput As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInRowStride As Integer, ByVal pOutD As Integer) As Integer
    ''' <summary>
    ''' r, g and b go in as ByVal bytes. The three doubles come back through their addresses into
    ''' the caller's variables.
    ''' </summary>
    Public Declare Function IS40_RGBToHSLSingle Lib "_ISource40.dll" Alias "_IS40_RGBToHSLSingle" (ByVal r As Byte, ByVal g As Byte, ByVal b As Byte, ByRef h As Double, ByRef s As Double, ByRef l As Double) As Integer
    Public Declare Function IS40_RGBToHSV Lib "_ISource40.dll" Alias "_IS40_RGBToHSV" (ByVal pInput As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInRowStride As Integer, ByVal pOutD As Integer) As Integer
    Public Declare Function IS40_RGBToHSVSingle Lib "_ISource40.dll" Alias "_IS40_RGBToHSVSingle" (ByVal r As Byte, ByVal g As Byte, ByVal b As Byte, ByRef h As Double, ByRef s As Double, ByRef v As Double) As Integer
    ''' <summary>
    ''' idx1 and idx2 are Bytes, so only indexes 0 to 255 can be named. No row stride is declared,
    ''' so the 8-bit rows are taken as packed at uWidth bytes.
    ''' </summary>
    Public Declare Function IS40_SwapPaletteEntriesIn8Bit Lib "_ISource40.dll" Alias "_IS40_SwapPaletteEntriesIn8Bit" (ByVal p8 As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByRef pPal As RGBQUAD, ByVal idx1 As Byte, ByVal idx2 As Byte) As Integer
    ''' <summary>
    ''' Neither input nor output has a stride parameter, so row layout is fixed by the native side.
    ''' The 8-bit output needs at least one byte per pixel.
    ''' </summary>
    Public Declare Function IS40_UnpackBufferTo8Bit Lib "_ISource40.dll" Alias "_IS40_UnpackBufferTo8Bit" (ByVal pInput As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uInBPP As Integer, ByVal pOut8Bit As Integer) As Integer

    '-- ENTERING IMGSOURCE3.H(BMPFNS.C):
    Public Declare Function IS40_1BitToDIB Lib "_ISource40.dll" Alias "_IS40_1BitToDIB" (ByVal p1Bit As Integer, ByVal uWidthPix As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByRef pPal As RGBQUAD, ByRef pOutBuf As Integer, ByVal uFlags As Integer) As Integer
    ' This routine sets the method used for creating HBITMAP objects.
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetHBITMAPCreateMethod")> Public Shared Sub IS40_SetHBITMAPCreateMethod(ByVal uMethod As UInteger)
    End Sub
    ''' <summary>
    ''' uColors and uBPP are separate ByVal values. The result arrives through pOutBuf in the
    ''' caller's Integer variable, the same way as in IS40_1BitToDIB.
    ''' </summary>
    Public Declare Function IS40_8BitToDIB Lib "_ISource40.dll" Alias "_IS40_8BitToDIB" (ByVal p8Bit As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByVal uColors As Integer, ByVal uBPP As Integer, ByRef pPal As RGBQUAD, ByRef pOutBuf As Integer, ByVal uFlags As Integer) As Integer
    ' Free an HBITMAP or HPALETTE that is no longer needed.
    Public Declare Function DeleteObject Lib "gdi32" Alias "DeleteObject" (ByVal hObject As IntPtr) As Boolean

    '-- ENTERING IMGSOURCE6.H(CONVERT.C):
    ' Convert a 16bpc image to 8bpc or 8bpc to 16bpc.
    Public Declare Function IS40_Convert16bpcTo8bpc Lib "_ISource40.dll" Alias "_IS40_Convert16bpcTo8bpc" (ByVal pImageIn As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uChannelsPerPixel As Integer, ByVal uInRowStride As Integer, ByVal pImageOut As Integer, ByVal uOutRowStride As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' The reverse direction doubles the size instead: 30 input bytes for a 10-pixel RGB row become
    ''' 60 output bytes.
    ''' </summary>
    Public Declare Function IS40_Convert8bpcTo16bpc Lib "_ISource40.dll" Alias "_IS40_Convert8bpcTo16bpc" (ByVal pImageIn As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uChannelsPerPixel As Integer, ByVal uInRowStride As Integer, ByVal pImageOut As Integer, ByVal uOutRowStride As Integer, ByVal uFlags As Integer) As Integer

    '-- ENTERING IMGSOURCE7.H(DIBTOOLS.C):
    Public Declare Function IS40_DCToRGB Lib "_ISource40.dll" Alias "_IS40_DCToRGB" (ByVal hDC As Integer, ByVal uXStart As Integer, ByVal uYStart As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal pOutBuf As Integer) As Integer
    ' Get the bit count of a DIB.  Clipboard versions of DIBs can return an
    ' erroneous bitcount of 2x the actual value, but this routine handles that.
    Public Declare Function IS40_DIBBitCount Lib "_ISource40.dll" Alias "_IS40_DIBBitCount" (ByVal pDIB As Integer, ByRef puBitCount As Integer) As Integer
    Public Declare Function IS40_DIBHeight Lib "_ISource40.dll" Alias "_IS40_DIBHeight" (ByVal pDIB As Integer, ByRef piWidth As Integer) As Integer
    ''' <summary>
    ''' The header goes by address as the 40-byte BITMAPINFOHEADER, and the palette as the first
    ''' element of an RGBQUAD array. pDIBBits and pOutBuf are raw 32-bit addresses.
    ''' </summary>
    Public Declare Function IS40_DIBPartsToRGB Lib "_ISource40.dll" Alias "_IS40_DIBPartsToRGB" (ByVal pDIBBits As Integer, ByRef pBMIH As BITMAPINFOHEADER, ByRef pPalette As RGBQUAD, ByVal pOutBuf As Integer) As Integer
    Public Declare Function IS40_DIBPixelStart Lib "_ISource40.dll" Alias "_IS40_DIBPixelStart" (ByVal pDIB As Integer) As Integer
    ''' <summary>
    ''' uColorsInPal comes back by address. The palette array must be large enough for any palette
    ''' the call produces.
    ''' </summary>
    Public Declare Function IS40_DIBToColormapped Lib "_ISource40.dll" Alias "_IS40_DIBToColormapped" (ByVal pDIB As Integer, ByVal uDesiredBitDepth As Integer, ByRef uColorsInPal As Integer, ByRef pPal As RGBQUAD, ByVal pOutBuf As Integer) As Integer
    ''' <summary>
    ''' pDIB is IntPtr, but hPal, hDC and the result are Integer. The returned handle must be
    ''' widened with New IntPtr(result) before it is passed to DeleteObject or the DllImport drawing
    ''' calls.
    ''' </summary>
    Public Declare Function IS40_DIBToHBITMAP Lib "_ISource40.dll" Alias "_IS40_DIBToHBITMAP" (ByVal pDIB As IntPtr, ByVal hPal As Integer, ByVal hDC As Integer) As Integer
    ''' <summary>
    ''' pOutBuf is a caller-supplied address. Its width and height can be read first with
    ''' IS40_DIBWidth and IS40_DIBHeight so the buffer can be sized from them.
    ''' </summary>
    Public Declare Function IS40_DIBToRGB Lib "_ISource40.dll" Alias "_IS40_DIBToRGB" (ByVal pDIB As Integer, ByVal pOutBuf As Integer) As Integer
    ''' <summary>
    ''' Same as the RGB form, with uDefAlpha passed ByVal and an output that takes four bytes per
    ''' pixel.
    ''' </summary>
    Public Declare Function IS40_DIBToRGBA Lib "_ISource40.dll" Alias "_IS40_DIBToRGBA" (ByVal pDIB As Integer, ByVal uDefAlpha As Integer, ByVal pOutBuf As Integer) As Integer
    ''' <summary>
    ''' The width is written into the caller's variable through puWidth; the Integer result is
    ''' returned separately.
    ''' </summary>
    Public Declare Function IS40_DIBWidth Lib "_ISource40.dll" Alias "_IS40_DIBWidth" (ByVal pDIB As Integer, ByRef puWidth As Integer) As Integer
    Public Declare Function IS40_GetDIBPalette Lib "_ISource40.dll" Alias "_IS40_GetDIBPalette" (ByVal pDIB As Integer, ByRef puColorsUsed As Integer) As Integer
    ''' <summary>
    ''' Under the standard Windows DIB rule, rows pad to a multiple of 4 bytes: 101 pixels at 24
    ''' bits is 303 bytes, which pads to 304, and 10 pixels at 1 bit is 2 bytes, which pads to 4.
    ''' </summary>
    Public Declare Function IS40_GetDIBRowStride Lib "_ISource40.dll" Alias "_IS40_GetDIBRowStride" (ByVal uWidth As Integer, ByVal uBitDepth As Integer) As Integer
    Public Declare Function IS40_GetHBITMAPDimensions Lib "_ISource40.dll" Alias "_IS40_GetHBITMAPDimensions" (ByVal hBmp As Integer, ByRef puWidth As Integer, ByRef puHeight As Integer) As Integer
    ''' <summary>
    ''' For comparison with the standard packed-DIB layout: a 100 × 50 8-bit image with 256 colours
    ''' is 40 header bytes + 256 × 4 palette bytes + 100 × 50 pixel bytes = 6064 bytes.
    ''' </summary>
    Public Declare Function IS40_GetISDIBSize Lib "_ISource40.dll" Alias "_IS40_GetISDIBSize" (ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBitsPerPixel As Integer, ByVal uPalColors As Integer) As Integer
    Public Declare Function IS40_HBITMAPToDIB Lib "_ISource40.dll" Alias "_IS40_HBITMAPToDIB" (ByVal hBmp As Integer, ByVal hPal As Integer) As Integer
    ''' <summary>
    ''' pOutBuf is ByRef, so the native side writes into the caller's Integer rather than into
    ''' caller-allocated memory. All handles are Integer-typed.
    ''' </summary>
    Public Declare Function IS40_HBITMAPToRGB Lib "_ISource40.dll" Alias "_IS40_HBITMAPToRGB" (ByVal hBmp As Integer, ByVal hDC As Integer, ByVal hPal As Integer, ByRef pOutBuf As Integer) As Integer
    Public Declare Function IS40_HBITMAPToRGBA Lib "_ISource40.dll" Alias "_IS40_HBITMAPToRGBA" (ByVal hBmp As Integer, ByVal hDC As Integer, ByVal hPal As Integer, ByVal uDefAlpha As Integer, ByRef pOutBuf As Integer) As Integer
    ''' <summary>
    ''' The DIB result arrives through pOutBuf as an Integer written into the caller's variable, the
    ''' same way as the other ...ToDIB declarations.
    ''' </summary>
    Public Declare Function IS40_RGB16ToDIB Lib "_ISource40.dll" Alias "_IS40_RGB16ToDIB" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByRef pOutBuf As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_RGBAToDIB Lib "_ISource40.dll" Alias "_IS40_RGBAToDIB" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByRef pOutBuf As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' The palette goes by address with its entry count. The Integer result is the kind of handle
    ''' DeleteObject takes once it is widened to IntPtr.
    ''' </summary>
    Public Declare Function IS40_RGBQUADToHPALETTE Lib "_ISource40.dll" Alias "_IS40_RGBQUADToHPALETTE" (ByRef pPal As RGBQUAD, ByVal uColors As Integer) As Integer
    ''' <summary>
    ''' Returns IntPtr and takes hDC as IntPtr, so the result can go straight to DeleteObject or
    ''' IS40_DrawHBITMAP without conversion. hPal remains an Integer.
    ''' </summary>
    Public Declare Function IS40_RGBToHBITMAP Lib "_ISource40.dll" Alias "_IS40_RGBToHBITMAP" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByVal hPal As Integer, ByVal hDC As IntPtr) As IntPtr
    Public Declare Function IS40_RGBToDIB Lib "_ISource40.dll" Alias "_IS40_RGBToDIB" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByRef pOutBuf As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' This is the Integer overload of the UInteger declaration above. Both resolve to
    ''' _IS40_SetHBITMAPCreateMethod, and the argument's type picks which one Visual Basic binds to.
    ''' </summary>
    Public Declare Sub IS40_SetHBITMAPCreateMethod Lib "_ISource40.dll" Alias "_IS40_SetHBITMAPCreateMethod" (ByVal uMethod As Integer)
    ''' <summary>
    ''' Works in place, since no output buffer is declared. A 16-bit sample stored as bytes 12 34
    ''' reads as 34 12 after a byte-order swap.
    ''' </summary>
    Public Declare Function IS40_SwapByteOrderIn16bpcImage Lib "_ISource40.dll" Alias "_IS40_SwapByteOrderIn16bpcImage" (ByVal pImageIn As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uChannelsPerPixel As Integer, ByVal uInRowStride As Integer, ByVal uFlags As Integer) As Integer

    '/**** DRAWING ****/
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Draw1Bit")> Public Shared Function IS40_Draw1Bit(ByVal hDC As IntPtr, ByVal p1Bit As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal pPal As IntPtr, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal hPal As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' pPal points at raw memory, for example Marshal.AllocHGlobal(1024) for 256 RGBQUADs filled
    ''' before the call and freed with FreeHGlobal afterwards.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Draw8Bit")> Public Shared Function IS40_Draw8Bit(ByVal hDC As IntPtr, ByVal p8Bit As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal pPal As IntPtr, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal hPal As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' pptCenter goes by address as a two-Integer point. bFill is marshaled as a 4-byte BOOL, so
    ''' True arrives as nonzero.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawEllipseOn1Bit")> Public Shared Function IS40_DrawEllipseOn1Bit(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal uColor As UInteger, ByRef pptCenter As Point, ByVal uHorizRadius As UInteger, ByVal uVertRadius As UInteger, ByVal bFill As Boolean, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' fOpacity is an 8-byte Double. pPal and uPalColors describe a palette in unmanaged or pinned
    ''' memory, for buffers that hold palette indexes.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawEllipseOnImage")> Public Shared Function IS40_DrawEllipseOnImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal uColorSpec As UInteger, ByRef pptCenter As Point, ByVal uHorizRadius As UInteger, ByVal uVertRadius As UInteger, ByVal bFill As Boolean, ByVal fOpacity As Double, ByVal pPal As IntPtr, ByVal uPalColors As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' hBmp is IntPtr, so the result of IS40_RGBToHBITMAP can be passed directly. Handles produced
    ''' by the Integer-typed Declare calls must be widened first.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawHBITMAP")> Public Shared Function IS40_DrawHBITMAP(ByVal hDC As IntPtr, ByVal hBmp As IntPtr, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger, ByVal hPal As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' The source offsets are unsigned, while the destination position is signed, so the image can
    ''' be placed partly off the left or top edge.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawHBITMAPCropped")> Public Shared Function IS40_DrawHBITMAPCropped(ByVal hDC As IntPtr, ByVal hBmp As IntPtr, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uSrcXStart As UInteger, ByVal uSrcYStart As UInteger, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger, ByVal hPal As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawLineOn1Bit")> Public Shared Function IS40_DrawLineOn1Bit(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal uColor As UInteger, ByRef pptStart As Point, ByRef pptEnd As Point, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawLineOnImage")> Public Shared Function IS40_DrawLineOnImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal uColorSpec As UInteger, ByRef pptStart As Point, ByRef pptEnd As Point, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' iXPos and iYPos are signed, so negative positions can be passed. The buffer is an IntPtr
    ''' that must stay valid until the call returns.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawRGB")> Public Shared Function IS40_DrawRGB(ByVal hDC As IntPtr, ByVal pRGB As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal hPal As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' Same as DrawRGB, but the buffer holds four bytes per pixel and the first parameter is named
    ''' outDC.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawRGBA")> Public Shared Function IS40_DrawRGBA(ByVal outDC As IntPtr, ByVal pRGBA As IntPtr, ByVal inWidth As UInteger, ByVal inHeight As UInteger, ByVal uRowStride As UInteger, ByVal xPos As Integer, ByVal yPos As Integer, ByVal hPal As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' clrTransparent is a UInteger, so it cannot be handed Color.ToArgb() directly:
    ''' Color.White.ToArgb() is -1, and CUInt(-1) throws OverflowException. Reinterpret the bits
    ''' instead, for example through BitConverter.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawTransparentBitmap")> Public Shared Function IS40_DrawTransparentBitmap(ByVal hDC As IntPtr, ByVal hBmp As IntPtr, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal clrTransparent As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawTransparentRGB")> Public Shared Function IS40_DrawTransparentRGB(ByVal hDC As IntPtr, ByVal pRGB As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal clrTransparent As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' uOutWidth and uOutHeight set the drawn size. For 1-bit data, pPal must address two RGBQUADs.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_StretchDraw1Bit")> Public Shared Function IS40_StretchDraw1Bit(ByVal hDC As IntPtr, ByVal p1Bit As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal pPal As IntPtr, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_StretchDraw8Bit")> Public Shared Function IS40_StretchDraw8Bit(ByVal hDC As IntPtr, ByVal p8Bit As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal pPal As IntPtr, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The header goes ByRef, so the marshaler passes the address of the caller's 40-byte
    ''' BITMAPINFOHEADER variable.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_StretchDrawDIB")> Public Shared Function IS40_StretchDrawDIB(ByVal hDC As IntPtr, ByRef pDIB As BITMAPINFOHEADER, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_StretchDrawRGB")> Public Shared Function IS40_StretchDrawRGB(ByVal hDC As IntPtr, ByVal pRGB As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger) As Boolean
    End Function

    '-- ENTERING IMGSOURCE10.H(EDITTOOLS.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AdjustGamma")> Public Shared Function IS40_AdjustGamma(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal fGamma As Double, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' In place, with two Double parameters passed by value.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AdjustBrightnessContrast")> Public Shared Function IS40_AdjustBrightnessContrast(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal fBrightness As Double, ByVal fContrast As Double, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pFilter goes by address, so pass kernel(0) of a Double array laid out row by row: a 3 × 3
    ''' kernel is nine contiguous doubles. k is a separate ByVal Double. Output goes to its own
    ''' buffer with its own stride.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ApplyConvolutionFilterToImage")> Public Shared Function IS40_ApplyConvolutionFilterToImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uComponentsPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pImageOut As IntPtr, ByVal uOutRowStride As UInteger, ByVal uFilterCols As UInteger, ByVal uFilterRows As UInteger, ByRef pFilter As Double, ByVal k As Double, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pLUT is a raw IntPtr, while pMatrix goes ByRef, so pass the first element of a Double array.
    ''' The call works on the single RGB buffer, since no output is declared.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ApplyLUTAndCrossoverMatrixToRGB")> Public Shared Function IS40_ApplyLUTAndCrossoverMatrixToRGB(ByVal pRGB As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal pLUT As IntPtr, ByRef pMatrix As Double) As Boolean
    End Function
    ''' <summary>
    ''' pLUTs is a single IntPtr. Table data must sit in unmanaged or pinned memory for the length
    ''' of the call.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ApplyLUTsToImage")> Public Shared Function IS40_ApplyLUTsToImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uChannelsPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal pLUTs As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' uDoFeedback is a UInteger flag and fFeedback a Double. pMatrix goes by address like the
    ''' other matrix parameters, and input and output buffers are separate.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ApplyMatrixToImage")> Public Shared Function IS40_ApplyMatrixToImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pImageOut As IntPtr, ByVal uOutRowStride As UInteger, ByVal uDoFeedback As UInteger, ByVal fFeedback As Double, ByRef pMatrix As Double, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' This Declare form takes a Rect by address. Rect is four 32-bit Integers, 16 bytes, laid out
    ''' in the same order as a Win32 RECT.
    ''' </summary>
    Public Declare Function IS40_ApplyRedEyeFilter Lib "_ISource40.dll" Alias "_IS40_ApplyRedEyeFilter" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByRef pRect As Rect, ByVal uSatLevel As Integer, ByVal uColorRange As Integer) As Integer
    ''' <summary>
    ''' In place on pRGB. Two thresholds and a mode go ByVal as UInteger.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AutoBrightnessRGB")> Public Shared Function IS40_AutoBrightnessRGB(ByVal pRGB As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal uLowThreshold As UInteger, ByVal uHighThreshold As UInteger, ByVal uMode As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Input and output are separate buffers, each with its own stride. uLevel is passed ByVal.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_BlurImage")> Public Shared Function IS40_BlurImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uComponentsPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal uOutRowStride As UInteger, ByVal uLevel As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Copies rows between buffers whose row lengths differ. For example, 50 rows at 303 bytes in
    ''' and 304 bytes out repack tight RGB rows into DIB-aligned ones. The output must be at least
    ''' uOutWidthBytes × uHeight bytes.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_CopyBuffer")> Public Shared Function IS40_CopyBuffer(ByVal pInputBuf As IntPtr, ByVal uInWidthBytes As UInteger, ByVal uHeight As UInteger, ByVal uOutWidthBytes As UInteger, ByVal pOutputBuf As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' clrMatch and uTolerance pick the pixels, and uOutputLevel is the other ByVal value. The mask
    ''' is written to its own buffer with its own stride.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Create8BitMaskFromColor")> Public Shared Function IS40_Create8BitMaskFromColor(ByVal pRGB As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pMask As IntPtr, ByVal uOutRowStride As UInteger, ByVal clrMatch As UInteger, ByVal uTolerance As UInteger, ByVal uOutputLevel As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pCropRect goes by address. The output buffer and stride must be large enough for the region
    ''' the rectangle describes.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Crop1Bit")> Public Shared Function IS40_Crop1Bit(ByVal pIn As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal uOutRowStride As UInteger, ByRef pCropRect As Rect) As Boolean
    End Function
    ''' <summary>
    ''' Unlike most calls here, uBytesPerPixel comes last, after the crop rectangle. The rectangle
    ''' travels by address as a 16-byte Rect.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_CropImage")> Public Shared Function IS40_CropImage(ByVal pIn As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal uOutRowStride As UInteger, ByRef pCropRect As Rect, ByVal uBytesPerPixel As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Works in place; no output buffer is declared.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Deinterlace")> Public Shared Function IS40_Deinterlace(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Writes to pOut, but no output stride is declared, so the output row layout is fixed by the
    ''' native side.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DeinterlaceCollapse")> Public Shared Function IS40_DeinterlaceCollapse(ByVal pMem As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal pOut As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' In place on pImage, with bytes per pixel and stride describing the layout.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DespeckleImage")> Public Shared Function IS40_DespeckleImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Every Double parameter is ByRef, so each carries an address. The ones that stand for arrays
    ''' take the first element of a Double array, and uChannels and uRowStride give their layout.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DoubleArrayOffset")> Public Shared Function IS40_DoubleArrayOffset(ByRef pDouble As Double, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uChannels As UInteger, ByVal uRowStride As UInteger, ByRef pAdd As Double, ByRef pMul As Double, ByRef pMin As Double, ByRef pMax As Double) As Boolean
    End Function
    ''' <summary>
    ''' pText and pFontName are marshaled as null-terminated ANSI strings in the system code page,
    ''' so characters that page cannot represent arrive altered. pTextRect goes by address, so any
    ''' value the native side writes into it is visible afterwards.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawSmoothTextOnRGB")> Public Shared Function IS40_DrawSmoothTextOnRGB(ByVal pRGB As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pText As String, <MarshalAs(UnmanagedType.LPStr)> ByVal pFontName As String, ByVal uFontHeight As UInteger, ByVal uSmoothingFactor As UInteger, ByRef pTextRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByVal textColor As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' In this Declare form, pText is converted to ANSI by the Declare default and pLogFont goes
    ''' ByRef. Because LOGFONT contains a string field, it is not blittable: the marshaler copies it
    ''' into a native LOGFONT for the call and back afterwards.
    ''' </summary>
    Public Declare Function IS40_DrawSmoothTextOnRGB2 Lib "_ISource40.dll" Alias "_IS40_DrawSmoothTextOnRGB2" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByVal pText As String, ByRef pLogFont As LOGFONT, ByVal uSmoothingFactor As Integer, ByRef pTextRect As Rect, ByVal uDrawFlags As Integer, ByVal uFlags As Integer, ByVal textColor As Integer) As Integer
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawSmoothTextOnRGBA")> Public Shared Function IS40_DrawSmoothTextOnRGBA(ByVal pRGB As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pText As String, <MarshalAs(UnmanagedType.LPStr)> ByVal pFontName As String, ByVal uFontHeight As UInteger, ByVal uSmoothingFactor As UInteger, ByRef pTextRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByVal textColor As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The LOGFONT form of the RGBA call. Its face name is truncated to 31 characters plus a
    ''' terminator by the ByValTStr field size.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawSmoothTextOnRGBA2")> Public Shared Function IS40_DrawSmoothTextOnRGBA2(ByVal pRGB As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pText As String, ByRef pLogFont As LOGFONT, ByVal uSmoothingFactor As UInteger, ByRef pTextRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByVal textColor As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' drawText and fontName are LPStr ANSI strings. uTextBit is a ByVal UInteger, and the
    ''' rectangle goes by address.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawTextOn1Bit")> Public Shared Function IS40_DrawTextOn1Bit(ByVal p1Bit As IntPtr, ByVal width As UInteger, ByVal height As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal drawText As String, <MarshalAs(UnmanagedType.LPStr)> ByVal fontName As String, ByVal uFontPixels As UInteger, ByRef pTextRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByVal uTextBit As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawTextOn1Bit2")> Public Shared Function IS40_DrawTextOn1Bit2(ByVal p1Bit As IntPtr, ByVal width As UInteger, ByVal height As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal drawText As String, ByRef pLogFont As LOGFONT, ByRef pTextRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByVal uTextBit As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pPal goes ByRef as a single RGBQUAD here, so pass the first element of the palette array and
    ''' give its length in uPalColors.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawTextOn8Bit")> Public Shared Function IS40_DrawTextOn8Bit(ByVal p8Bit As IntPtr, ByVal width As UInteger, ByVal height As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal drawText As String, <MarshalAs(UnmanagedType.LPStr)> ByVal fontName As String, ByVal uFontPixels As UInteger, ByRef pTextRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByVal uTextColorIndex As UInteger, ByRef pPal As RGBQUAD, ByVal uPalColors As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawTextOn8Bit2")> Public Shared Function IS40_DrawTextOn8Bit2(ByVal p8Bit As IntPtr, ByVal width As UInteger, ByVal height As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal drawText As String, ByRef pLogFont As LOGFONT, ByRef pTextRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByVal uTextColorIndex As UInteger, ByRef pPal As RGBQUAD, ByVal uPalColors As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' clrText is a UInteger, so the ToArgb conversion caution from IS40_DrawTransparentBitmap
    ''' applies. The rectangle goes by address.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawTextOnRGB")> Public Shared Function IS40_DrawTextOnRGB(ByVal pRGB As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pText As String, <MarshalAs(UnmanagedType.LPStr)> ByVal pFontName As String, ByVal uFontPixels As UInteger, ByRef pTextRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByVal clrText As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawTextOnRGB2")> Public Shared Function IS40_DrawTextOnRGB2(ByVal pRGB As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pText As String, ByRef pLogFont As LOGFONT, ByRef textRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByVal clrText As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawTextOnRGBA")> Public Shared Function IS40_DrawTextOnRGBA(ByVal pRGBA As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pText As String, <MarshalAs(UnmanagedType.LPStr)> ByVal pFontName As String, ByVal uFontPixels As UInteger, ByRef pTextRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByVal clrText As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DrawTextOnRGBA2")> Public Shared Function IS40_DrawTextOnRGBA2(ByVal pRGBA As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pText As String, ByRef pLogFont As LOGFONT, ByRef textRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByVal clrText As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Up to four buffers take part: bump input, texture, RGB output and mask, each with its own
    ''' stride. azimuth and elevation are ByVal doubles.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EmbossRGB")> Public Shared Function IS40_EmbossRGB(ByVal pInBump8 As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBumpRowStride As UInteger, ByVal azimuth As Double, ByVal elevation As Double, ByVal uWidth45 As UInteger, ByVal texture As IntPtr, ByVal uTextureRowStride As UInteger, ByVal pOutRGB As IntPtr, ByVal uOutRowStride As UInteger, ByVal pMask8 As IntPtr, ByVal uMaskRowStride As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The rectangle goes by address. uColorSpec is a ByVal UInteger, and the call works in place
    ''' on pImage.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_FillSolidRect")> Public Shared Function IS40_FillSolidRect(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByRef pFillRect As Rect, ByVal uColorSpec As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' For 1-bit images the fill is uIdxFill, a ByVal UInteger. Rows are addressed through
    ''' uRowStride.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_FillSolidRect1Bit")> Public Shared Function IS40_FillSolidRect1Bit(ByVal p1Bit As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByRef pFillRect As Rect, ByVal uIdxFill As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Same parameter list as FillSolidRect, bound to a separate export.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_FillSolidRectSingleChannel")> Public Shared Function IS40_FillSolidRectSingleChannel(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByRef pFillRect As Rect, ByVal uColorSpec As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' fOpacity is an 8-byte Double and clrBlend a UInteger colour. The call works in place within
    ''' the rectangle passed by address.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_FillTransparentRectOnImage")> Public Shared Function IS40_FillTransparentRectOnImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByRef pFillRect As Rect, ByVal clrBlend As UInteger, ByVal fOpacity As Double, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pRho is ByRef Double, so the angle value comes back in the caller's variable. The three
    ''' UInteger parameters are plain inputs.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_FindDeskewAngleOneBit")> Public Shared Function IS40_FindDeskewAngleOneBit(ByVal p1Bit As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByRef pRho As Double, ByVal uFactor As UInteger, ByVal uLimitAngle As UInteger, ByVal uPixelLimit As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Three buffers share one width and height and have no stride parameters, so all three are
    ''' taken as tightly packed.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_FindNormalizedDifference")> Public Shared Function IS40_FindNormalizedDifference(ByVal p1 As IntPtr, ByVal p2 As IntPtr, ByVal pOutput As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal dMin As Double, ByVal dMax As Double, ByVal dThreshold As Double) As Boolean
    End Function
    ''' <summary>
    ''' In place on a 1-bit buffer; rows are located through uRowStride.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_FlipHorizontal1Bit")> Public Shared Function IS40_FlipHorizontal1Bit(ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The start point goes by address. Fill colour, mode and tolerance are ByVal UIntegers, and
    ''' the fill happens in place.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_FloodFillImage")> Public Shared Function IS40_FloodFillImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByRef pptStart As Point, ByVal clrFill As UInteger, ByVal uFillMode As UInteger, ByVal uTolerance As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' fSigma is an 8-byte Double. Input and output buffers are separate, each with its own stride.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GaussianBlurImage")> Public Shared Function IS40_GaussianBlurImage(ByVal pInput As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uComponentsPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pOutput As IntPtr, ByVal uOutRowStride As UInteger, ByVal fSigma As Double, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pImageRect is ByRef, so the rectangle the call produces ends up in the caller's Rect. pPal
    ''' is IntPtr and uBitsPerPixel gives the layout.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetBorder")> Public Shared Function IS40_GetBorder(ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal pPal As IntPtr, ByVal uTolerance As UInteger, ByVal uColorSpec As UInteger, ByRef pImageRect As Rect, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pptCenter goes by address. The mask goes to a separate 8-bit buffer with its own stride.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetColorMatchMaskFromImage")> Public Shared Function IS40_GetColorMatchMaskFromImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal p8BitMask As IntPtr, ByVal uOutRowStride As UInteger, ByRef pptCenter As Point, ByVal clr As UInteger, ByVal uFillMode As UInteger, ByVal uClrTolerance As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function

    '-- ENTERING IMGSOURCE20.H(MISCFUNCTIONS.C):
    ' PURPOSE:  Determine the convex hull of a number of points.
    ' pInPoints - Array of input points
    ' uNumInPoints - number of points in pInPoints
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetConvexHull")> Public Shared Function IS40_GetConvexHull(ByRef pInPoints As Point, ByVal uNumInPoints As UInteger, ByRef phOutPoints As IntPtr, ByRef puNumHullPoints As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Unlike IS40_GetConvexHull, the input points are a plain IntPtr, so the caller pins the Point
    ''' array (GCHandle) or copies it to unmanaged memory first. The three output addresses and the
    ''' row count are written back through ByRef.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPolygonScanlineArray")> Public Shared Function IS40_GetPolygonScanlineArray(ByVal pInPoints As IntPtr, ByVal uNumInPoints As UInteger, ByRef puRowArray As IntPtr, ByRef puDoubleLeftXArray As IntPtr, ByRef puDoubleRightXArray As IntPtr, ByRef puNumRows As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pWidth and pHeight come back through their addresses. The strings are ANSI, and the
    ''' rectangle goes by address as well.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTextLineSize")> Public Shared Function IS40_GetTextLineSize(<MarshalAs(UnmanagedType.LPStr)> ByVal drawText As String, <MarshalAs(UnmanagedType.LPStr)> ByVal fontName As String, ByVal fontPixels As UInteger, ByRef pTextRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByRef pWidth As UInteger, ByRef pHeight As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Same as the named-font form, but the font is described by a LOGFONT copied in and back by
    ''' the marshaler.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTextLineSize2")> Public Shared Function IS40_GetTextLineSize2(<MarshalAs(UnmanagedType.LPStr)> ByVal drawText As String, ByRef pLogFont As LOGFONT, ByRef pTextRect As Rect, ByVal uDrawFlags As UInteger, ByVal uFlags As UInteger, ByRef pWidth As UInteger, ByRef pHeight As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' In place on pImg; uComponentsPerPixel and uRowStride give the layout.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_HorizontalFlipImage")> Public Shared Function IS40_HorizontalFlipImage(ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uComponentsPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' There is no stride parameter, so the mask is taken as packed at uWidth bytes per row. The
    ''' fade ratio is a Double.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_MakeRectFadeMask")> Public Shared Function IS40_MakeRectFadeMask(ByVal p8BitMask As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal fFadeWidthRatio As Double) As Boolean
    End Function
    ''' <summary>
    ''' Separate input and output buffers, each with its own stride.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_MedianFilterImage")> Public Shared Function IS40_MedianFilterImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uComponentsPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal uOutRowStride As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' S is a ByVal Double. The call works in place on pInput.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ModifyImageSaturation")> Public Shared Function IS40_ModifyImageSaturation(ByVal pInput As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal S As Double) As Boolean
    End Function
    ''' <summary>
    ''' mask goes by address with N alongside, so pass the first element of an Integer array. Input
    ''' and output grey buffers are separate, each with its own stride.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_MorphoDilationGray")> Public Shared Function IS40_MorphoDilationGray(ByVal pInGray As IntPtr, ByVal w As UInteger, ByVal h As UInteger, ByVal uInRowStride As UInteger, ByRef mask As Integer, ByVal N As Integer, ByVal pOutGray As IntPtr, ByVal uOutRowStride As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_MorphoErosionGray")> Public Shared Function IS40_MorphoErosionGray(ByVal pInGray As IntPtr, ByVal w As UInteger, ByVal h As UInteger, ByVal uInRowStride As UInteger, ByRef mask As Integer, ByVal N As Integer, ByVal pOutGray As IntPtr, ByVal uOutRowStride As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The two inputs and the output share one stride, so all three buffers must be laid out
    ''' identically.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_NormalizedDifferenceImage")> Public Shared Function IS40_NormalizedDifferenceImage(ByVal pImage1 As IntPtr, ByVal pImage2 As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal pImageOut As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pPoints is IntPtr, so the Point array must be pinned or unmanaged. uNumPoints counts entries
    ''' of 8 bytes each.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_PolygonFill1Bit")> Public Shared Function IS40_PolygonFill1Bit(ByVal p1Bit As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal pPoints As IntPtr, ByVal uNumPoints As UInteger, ByVal uColor As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' When pOverImage is supplied, its width, height and stride go alongside; otherwise uClrSpec
    ''' is the fill colour. fOpacity is a Double, and pPal with uPalColors covers palette buffers.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_PolygonFillImage")> Public Shared Function IS40_PolygonFillImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pPoints As IntPtr, ByVal uNumPoints As UInteger, ByVal pOverImage As IntPtr, ByVal uOverW As UInteger, ByVal uOverH As UInteger, ByVal uOverRowStride As UInteger, ByVal uClrSpec As UInteger, ByVal fOpacity As Double, ByVal pPal As IntPtr, ByVal uPalColors As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The points are an IntPtr plus a count. The Boolean result is read from a 4-byte BOOL.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_PolygonIsConvex")> Public Shared Function IS40_PolygonIsConvex(ByVal pPoints As IntPtr, ByVal uPoints As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Eight Points go by address: four corners for the input and four for the output. Each is a
    ''' single variable, not an array element, so separate variables can be passed.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_PolygonWarpImage")> Public Shared Function IS40_PolygonWarpImage(ByVal pInput As IntPtr, ByVal uInWidth As UInteger, ByVal uInHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pOutput As IntPtr, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger, ByVal uOutRowStride As UInteger, ByRef pIn00 As Point, ByRef pIn10 As Point, ByRef pIn11 As Point, ByRef pIn01 As Point, ByRef pOut00 As Point, ByRef pOut10 As Point, ByRef pOut11 As Point, ByRef pOut01 As Point, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, ByVal uPalColors As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Both points go by address. pal and uNumColors describe an unmanaged palette for indexed
    ''' buffers.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_PushImage")> Public Shared Function IS40_PushImage(ByVal pInBuf As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal pOutBuf As IntPtr, ByVal pal As IntPtr, ByVal uNumColors As UInteger, ByRef pptFrom As Point, ByRef pptTo As Point, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Takes no image or handle, so any setting it makes is held inside the DLL rather than in an
    ''' image.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetTextTransparency")> Public Shared Sub IS40_SetTextTransparency(ByVal fTransparency As Double)
    End Sub
    ''' <summary>
    ''' Input and output are separate buffers; uLevel is passed ByVal.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SharpenImage")> Public Shared Function IS40_SharpenImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uComponentsPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal uOutRowStride As UInteger, ByVal uLevel As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' uThreshold, fAmount and fSigma go ByVal. Input and output each have their own stride.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_UnsharpMaskImage")> Public Shared Function IS40_UnsharpMaskImage(ByVal pInput As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uComponentsPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pOutput As IntPtr, ByVal uOutRowStride As UInteger, ByVal uThreshold As UInteger, ByVal fAmount As Double, ByVal fSigma As Double, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' There is no width parameter. The call works on whole rows of uRowStride bytes, uHeight of
    ''' them, in place.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_VerticalFlipImage")> Public Shared Function IS40_VerticalFlipImage(ByVal pBuffer As IntPtr, ByVal uRowStride As UInteger, ByVal uHeight As UInteger) As Boolean
    End Function

    '/**** EXIF ****/
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFCopyTagsToWriter")> Public Shared Function IS40_EXIFCopyTagsToWriter(ByVal hEXIFWriter As IntPtr, ByVal hEXIFReader As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Returns an IntPtr handle with the same type as the hEXIFReader parameters below. The frame
    ''' index and flags are plain UIntegers.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFCreateReader")> Public Shared Function IS40_EXIFCreateReader(ByVal hSource As IntPtr, ByVal uFrameIdx As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' pData is an address, so the byte array must be pinned or copied into unmanaged memory.
    ''' uDataLen gives its length in bytes.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFCreateReaderFromByteArray")> Public Shared Function IS40_EXIFCreateReaderFromByteArray(ByVal pData As IntPtr, ByVal uDataLen As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' Takes only flags and returns an IntPtr writer handle for the EXIF writer calls below.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFCreateWriter")> Public Shared Function IS40_EXIFCreateWriter(ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' Takes the reader handle and returns a 4-byte BOOL.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFDestroyReader")> Public Shared Function IS40_EXIFDestroyReader(ByVal hEXIFReader As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' Unlike the reader's destroy call, this one also takes uFlags.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFDestroyWriter")> Public Shared Function IS40_EXIFDestroyWriter(ByVal hEXIFWriter As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The string comes back as an address and a length through ByRef.
    ''' Marshal.PtrToStringAnsi(phString, CInt(puLen)) turns it into a .NET String, and CInt throws
    ''' if the length is above 2,147,483,647.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFGetString")> Public Shared Function IS40_EXIFGetString(ByVal hEXIFReader As IntPtr, ByVal uTag As UInteger, ByVal uFlags As UInteger, ByRef phString As IntPtr, ByRef puLen As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' puTagType, phData and puLen all come back through the caller's variables. Copy the bytes
    ''' with Marshal.Copy(phData, bytes, 0, CInt(puLen)).
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFGetTagData")> Public Shared Function IS40_EXIFGetTagData(ByVal hEXIFReader As IntPtr, ByVal uTag As UInteger, ByVal uFlags As UInteger, ByRef puTagType As UInteger, ByRef phData As IntPtr, ByRef puLen As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Returns an address and length through ByRef, in the same pattern as IS40_EXIFGetString,
    ''' although uFlags comes last here.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFGetTagList")> Public Shared Function IS40_EXIFGetTagList(ByVal hEXIFReader As IntPtr, ByRef phString As IntPtr, ByRef puLen As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' puPos and puIFDPos are signed Integers here, while puOutFlags is unsigned.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFGetTagPos")> Public Shared Function IS40_EXIFGetTagPos(ByVal hEXIFReader As IntPtr, ByVal uTag As UInteger, ByVal uFlags As UInteger, ByRef puPos As Integer, ByRef puIFDPos As Integer, ByRef puOutFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The thumbnail arrives as an address and byte count; copy it out with Marshal.Copy before the
    ''' reader is destroyed.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFGetThumbnail")> Public Shared Function IS40_EXIFGetThumbnail(ByVal hEXIFReader As IntPtr, ByRef phData As IntPtr, ByRef puDataLen As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Returns an address and length for the user comment, in the same way as the thumbnail call.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFGetUserComment")> Public Shared Function IS40_EXIFGetUserComment(ByVal hEXIFReader As IntPtr, ByRef phData As IntPtr, ByRef puDataLen As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pThumbnailData must be pinned or unmanaged for the call; uDataLen is its byte count.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFSetThumbnailInWriter")> Public Shared Function IS40_EXIFSetThumbnailInWriter(ByVal hEXIFWriter As IntPtr, ByVal pThumbnailData As IntPtr, ByVal uDataLen As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Tag ID, type, data count and IFD number go ByVal as UInteger. pData addresses the tag's
    ''' data.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFWriterAddTag")> Public Shared Function IS40_EXIFWriterAddTag(ByVal hEXIFWriter As IntPtr, ByVal uTagID As UInteger, ByVal uTagType As UInteger, ByVal uDataCount As UInteger, ByVal pData As IntPtr, ByVal uIFD As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The serialized block comes back as an address and length through ByRef.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EXIFWriteTags")> Public Shared Function IS40_EXIFWriteTags(ByVal hEXIFWriter As IntPtr, ByRef phData As IntPtr, ByRef puDataLen As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function

    '/**** CORE API CALLS ****/
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Exit")> Public Shared Sub IS40_Exit()
    End Sub
    ''' <summary>
    ''' A Sub whose results arrive only through hOutData and puLen, both passed by address.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetErrorList")> Public Shared Sub IS40_GetErrorList(ByRef hOutData As IntPtr, ByRef puLen As UInteger, ByVal uFlags As UInteger)
    End Sub
    ''' <summary>
    ''' Returns an IntPtr; the meaning of the value is fixed by the native side.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetExtHook")> Public Shared Function IS40_GetExtHook(ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' Win32 GlobalAlloc returns 0 on failure, and because SetLastError is on by the Declare
    ''' default, Marshal.GetLastWin32Error gives the reason. dwBytes is a signed Integer, so a
    ''' single block is capped at 2,147,483,647 bytes.
    ''' </summary>
    Public Declare Function GlobalAlloc Lib "kernel32" Alias "GlobalAlloc" (ByVal wFlags As Integer, ByVal dwBytes As Integer) As Integer
    ''' <summary>
    ''' buf is converted to a null-terminated ANSI buffer for the call, because Declare strings
    ''' default to ANSI.
    ''' </summary>
    Public Declare Sub IS40_GetImgSourceVersion Lib "_ISource40.dll" Alias "_IS40_GetImgSourceVersion" (ByVal buf As String)
    ''' <summary>
    ''' Returns a UInteger code from the DLL itself, independent of the Win32 last-error value.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetLastError")> Public Shared Function IS40_GetLastError() As UInteger
    End Function
    ''' <summary>
    ''' pKey is marshaled as an ANSI string. The call is a Sub, so success cannot be read from it.
    ''' </summary>
    Public Declare Sub IS40_Initialize Lib "_ISource40.dll" Alias "_IS40_Initialize" (ByVal pKey As String)
    ''' <summary>
    ''' RtlMoveMemory copies Length bytes and handles overlapping source and destination. Both
    ''' addresses are ByVal Integers, so pinned or unmanaged addresses must be narrowed to 32 bits
    ''' first.
    ''' </summary>
    Public Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByVal Destination As Integer, ByVal Source As Integer, ByVal Length As Integer)
    ''' <summary>
    ''' Takes no arguments; the 4-byte BOOL result reads as Boolean.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_IsMMXSupported")> Public Shared Function IS40_IsMMXSupported() As Boolean
    End Function
    ''' <summary>
    ''' Win32 GlobalFree returns 0 on success and returns the handle itself on failure. Pass only
    ''' blocks from GlobalAlloc, and free each one once.
    ''' </summary>
    Public Declare Function GlobalFree Lib "kernel32" Alias "GlobalFree" (ByVal hMem As Integer) As Integer
    ''' <summary>
    ''' Both pointers are ByRef Integer, so the addresses of the two argument variables, or of the
    ''' first elements of two Integer arrays, are what gets passed. n is the byte count.
    ''' </summary>
    Public Declare Sub IS40_MemCopy Lib "_ISource40.dll" Alias "_IS40_MemCopy" (ByRef pDest As Integer, ByRef pSrc As Integer, ByVal n As Integer)
    ''' <summary>
    ''' A single UInteger goes in, and nothing comes back.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetDebugMessageLevel")> Public Shared Sub IS40_SetDebugMessageLevel(ByVal uLevel As UInteger)
    End Sub
    ''' <summary>
    ''' pLong goes by address, so any change lands in the caller's variable. A byte-order swap turns
    ''' &amp;H11223344 into &amp;H44332211.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SwapLong")> Public Shared Sub IS40_SwapLong(ByRef pLong As UInteger)
    End Sub
    ''' <summary>
    ''' The 16-bit counterpart: &amp;H1234 read in swapped byte order is &amp;H3412.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SwapShort")> Public Shared Sub IS40_SwapShort(ByRef pShort As UShort)
    End Sub
    ''' <summary>
    ''' The Boolean argument and the result are both marshaled as 4-byte BOOLs.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_UseMMXMemcopy")> Public Shared Function IS40_UseMMXMemcopy(ByVal bUseMMXMemcopy As Boolean) As Boolean
    End Function
    ''' <summary>
    ''' uOutLen is the capacity of pOut in bytes. Both buffers must be pinned or unmanaged, and the
    ''' UInteger result is returned as is.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ZDeflateBuffer")> Public Shared Function IS40_ZDeflateBuffer(ByVal pIn As IntPtr, ByVal uInLen As UInteger, ByVal pOut As IntPtr, ByVal uOutLen As UInteger, ByVal uFlags As UInteger) As UInteger
    End Function
    ''' <summary>
    ''' Mirrors the deflate declaration. The output capacity must be known before the call, because
    ''' only uOutLen bounds the buffer.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ZInflateBuffer")> Public Shared Function IS40_ZInflateBuffer(ByVal pIn As IntPtr, ByVal uInLen As UInteger, ByVal pOut As IntPtr, ByVal uOutLen As UInteger, ByVal uFlags As UInteger) As UInteger
    End Function
    ''' <summary>
    ''' Win32 BitBlt returns False on failure, and SetLastError is on by the Declare default. dwRop
    ''' selects the raster operation.
    ''' </summary>
    Public Declare Function BitBlt Lib "gdi32.dll" Alias "BitBlt" (ByVal hdc As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean

    '-- ENTERING IMGSOURCE13.H(IMAGE.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GuessFileType")> Public Shared Function IS40_GuessFileType(ByVal hSource As IntPtr) As UInteger
    End Function
    ''' <summary>
    ''' Declare Auto marshals pName as a Unicode string on Windows NT-family systems, unlike the
    ''' ANSI default used elsewhere in this class. hInstance and hInPalette are Integers.
    ''' </summary>
    Public Declare Auto Function IS40_LoadResourceBitmap Lib "_ISource40.dll" Alias "_IS40_LoadResourceBitmap" (ByVal hInstance As Integer, ByVal pName As String, ByVal hInPalette As Integer) As Integer
    ''' <summary>
    ''' Although declared with DllImport, width and height are ByRef Integer and the mode and flags
    ''' are Integer. Only the source handle and the result are IntPtr.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadImage")> Public Shared Function IS40_ReadImage(ByVal hSource As IntPtr, ByRef puWidth As Integer, ByRef puHeight As Integer, ByVal uMode As Integer, ByVal uFlags As Integer) As IntPtr
    End Function
    ''' <summary>
    ''' All handles are IntPtr, so the result can go to DeleteObject directly.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadImageToHBITMAP")> Public Shared Function IS40_ReadImageToHBITMAP(ByVal hSrc As IntPtr, ByVal hPal As IntPtr, ByVal hDC As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function

    '-- ENTERING IMGSOURCE22.H(MULTIFRAMEGIFSUPPORT.C):
    Public Declare Function IS40_AddGIFFrame Lib "_ISource40.dll" Alias "_IS40_AddGIFFrame" (ByVal hGIS As Integer, ByVal p8 As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal LeftOfs As Integer, ByVal TopOfs As Integer, ByVal delayTime As Integer, ByVal transIndex As Integer, ByVal uBitsPerPixel As Integer, ByRef pPal As RGBQUAD, ByVal uDisposal As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Returns an Integer. IS40_AnimatedGIFRenderNextFrame takes its handle as IntPtr, so widen the
    ''' value with New IntPtr(value), which never overflows.
    ''' </summary>
    Public Declare Function IS40_AnimatedGIFRenderInit Lib "_ISource40.dll" Alias "_IS40_AnimatedGIFRenderInit" (ByVal hSource As Integer, ByRef uWidth As Integer, ByRef uHeight As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' pOutput is a caller buffer addressed by IntPtr. puSleepTicks comes back through the caller's
    ''' variable.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AnimatedGIFRenderNextFrame")> Public Shared Function IS40_AnimatedGIFRenderNextFrame(ByVal hGIFAni As IntPtr, ByVal pOutput As IntPtr, ByRef puSleepTicks As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Takes no arguments and no handle, so whatever it clears is held inside the DLL.
    ''' </summary>
    Public Declare Function IS40_ClearGIFFrames Lib "_ISource40.dll" Alias "_IS40_ClearGIFFrames" () As Integer
    Public Declare Function IS40_DestroyAnimatedGIFRender Lib "_ISource40.dll" Alias "_IS40_DestroyAnimatedGIFRender" (ByVal hGIFAni As Integer) As Integer
    Public Declare Function IS40_DestroyMultiGIF Lib "_ISource40.dll" Alias "_IS40_DestroyMultiGIF" (ByVal hGIS As Integer) As Integer
    ''' <summary>
    ''' piBackgdIdx and piTransIdx are signed, so negative values can come back. pbInterlaced is an
    ''' Integer flag, so test it with &lt;&gt; 0.
    ''' </summary>
    Public Declare Function IS40_GetGIFDims Lib "_ISource40.dll" Alias "_IS40_GetGIFDims" (ByVal hSource As Integer, ByRef puWidth As Integer, ByRef puHeight As Integer, ByRef puBitDepth As Integer, ByRef piBackgdIdx As Integer, ByRef piTransIdx As Integer, ByRef pal As RGBQUAD, ByRef pbInterlaced As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Every output, including phImage and the palette, is written through an address. uIndex
    ''' selects the frame.
    ''' </summary>
    Public Declare Function IS40_GetGIFFrame Lib "_ISource40.dll" Alias "_IS40_GetGIFFrame" (ByVal uIndex As Integer, ByRef phImage As Integer, ByRef pWidth As Integer, ByRef pHeight As Integer, ByRef pXpos As Integer, ByRef pYpos As Integer, ByRef pTicks As Integer, ByRef pDisposalMethod As Integer, ByRef pInputFlag As Integer, ByRef pPalType As Integer, ByRef pClrTransIndex As Integer, ByRef pbInterlaced As Integer, ByRef pPal As RGBQUAD, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_GetGIFFrameCount Lib "_ISource40.dll" Alias "_IS40_GetGIFFrameCount" () As Integer
    ' uBitsPerPixel:  any of 1,2,4, or 8,  don't use 3, 5, 6, or 7
    ' pPal:     global palette for the multiframing GIF
    ' iTransparent:    transparent index, or -1 if none used.
    Public Declare Function IS40_InitWriteMultiframedGIF Lib "_ISource40.dll" Alias "_IS40_InitWriteMultiframedGIF" (ByVal hDest As Integer, ByVal uScreenWidth As Integer, ByVal uScreenHeight As Integer, ByVal uBitsPerPixel As Integer, ByRef pPal As RGBQUAD, ByVal uBackground As Integer, ByVal iTransparent As Integer, ByVal uLoopCount As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' piTransColor is signed and returned by address, together with width, height and the palette.
    ''' </summary>
    Public Declare Function IS40_ReadGIF Lib "_ISource40.dll" Alias "_IS40_ReadGIF" (ByVal hSource As Integer, ByRef puWidth As Integer, ByRef puHeight As Integer, ByRef piTransColor As Integer, ByRef pPal As RGBQUAD, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Every counter and size comes back by address, and the global palette goes as the first
    ''' element of an RGBQUAD array.
    ''' </summary>
    Public Declare Function IS40_ReadMultiFrameGIF Lib "_ISource40.dll" Alias "_IS40_ReadMultiFrameGIF" (ByVal hSource As Integer, ByRef puImageCount As Integer, ByRef puWidth As Integer, ByRef puHeight As Integer, ByRef puLoopCount As Integer, ByRef puBackGround As Integer, ByRef piTransparency As Integer, ByRef pPal As RGBQUAD, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' iBackground, iTransparentIdx and iBitsPerPixel are signed Integers passed ByVal.
    ''' </summary>
    Public Declare Function IS40_WriteGIF Lib "_ISource40.dll" Alias "_IS40_WriteGIF" (ByVal hDest As Integer, ByVal pImg As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uRowStride As Integer, ByVal iBackground As Integer, ByVal iTransparentIdx As Integer, ByVal iBitsPerPixel As Integer, ByRef pPal As RGBQUAD, ByVal uFlags As Integer) As Integer

    '/**** HISTOGRAM ****/
    Public Declare Function IS40_BrightnessHistogramEqualizeImage Lib "_ISource40.dll" Alias "_IS40_BrightnessHistogramEqualizeImage" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uRowStride As Integer, ByVal uLoThresh As Integer, ByVal uHiThresh As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_BrightnessHistogramStretchImage Lib "_ISource40.dll" Alias "_IS40_BrightnessHistogramStretchImage" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uRowStride As Integer, ByVal fLowLimit As Double, ByVal fHighLimit As Double, ByVal uMidPoint As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' pHisto is ByRef Integer, so pass hist(0) of an Integer array large enough for every bin the
    ''' call writes.
    ''' </summary>
    Public Declare Function IS40_GetBrightnessHistogram Lib "_ISource40.dll" Alias "_IS40_GetBrightnessHistogram" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uRowStride As Integer, ByRef pHisto As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' As with the brightness histogram, pHisto must be the first element of an Integer array large
    ''' enough for all channels' bins.
    ''' </summary>
    Public Declare Function IS40_GetImageChannelHistograms Lib "_ISource40.dll" Alias "_IS40_GetImageChannelHistograms" (ByVal pImage As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal uChannelsPerPixel As Integer, ByVal uRowStride As Integer, ByRef pHisto As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_GetOneBitHistogram Lib "_ISource40.dll" Alias "_IS40_GetOneBitHistogram" (ByVal pImage As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal uRowStride As Integer, ByRef pHisto As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_HistogramEqualizeImage Lib "_ISource40.dll" Alias "_IS40_HistogramEqualizeImage" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uChannelsPerPixel As Integer, ByVal uRowStride As Integer, ByVal uLoThresh As Integer, ByVal uHiThresh As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_HistogramStretchImage Lib "_ISource40.dll" Alias "_IS40_HistogramStretchImage" (ByVal pImage As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uChannelsPerPixel As Integer, ByVal uRowStride As Integer, ByVal fLowLimit As Double, ByVal fHighLimit As Double, ByVal uMidPoint As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_SaturationHistogramStretchImage Lib "_ISource40.dll" Alias "_IS40_SaturationHistogramStretchImage" (ByVal pRGB As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBytesPerPixel As Integer, ByVal uRowStride As Integer, ByVal fLowLimit As Double, ByVal fHighLimit As Double, ByVal uMidPoint As Integer, ByVal uFlags As Integer) As Integer

    '/**** ICC ****/
    Public Declare Function IS40_GetICCProfile Lib "_ISource40.dll" Alias "_IS40_GetICCProfile" (ByVal hSource As Integer, ByVal uTIFFFrameIdx As Integer, ByRef phICC As Integer, ByRef puICCLen As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' pProfile goes ByRef, so the first element of an Integer array holding the profile bytes, or
    ''' the variable itself, is what gets addressed.
    ''' </summary>
    Public Declare Function IS40_SetOutputICCProfile Lib "_ISource40.dll" Alias "_IS40_SetOutputICCProfile" (ByRef pProfile As Integer, ByVal uICCLen As Integer, ByVal uFlags As Integer) As Integer

    '/**** ICONS ****/
    Public Declare Function IS40_AddIcon Lib "_ISource40.dll" Alias "_IS40_AddIcon" (ByRef pICS As ISIconStruct) As Integer
    ''' <summary>
    ''' bClearOutputIcons is an Integer flag, so pass 1 or 0.
    ''' </summary>
    Public Declare Function IS40_ClearIcons Lib "_ISource40.dll" Alias "_IS40_ClearIcons" (ByVal bClearOutputIcons As Integer) As Integer
    Public Declare Function IS40_FinishIconWrite Lib "_ISource40.dll" Alias "_IS40_FinishIconWrite" (ByVal hDest As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_GetIconFrame Lib "_ISource40.dll" Alias "_IS40_GetIconFrame" (ByVal uIndex As Integer, ByRef pICS As ISIconStruct) As Integer
    ''' <summary>
    ''' puCount comes back through its address. The source handle is an Integer.
    ''' </summary>
    Public Declare Function IS40_ReadIconFrames Lib "_ISource40.dll" Alias "_IS40_ReadIconFrames" (ByVal hSrc As Integer, ByRef puCount As Integer) As Integer

    '/**** IPTC ****/
    Public Declare Function IS40_IPTCCopyTagsFromInputToOutput Lib "_ISource40.dll" Alias "_IS40_IPTCCopyTagsFromInputToOutput" (ByVal hIPTCW As Integer, ByVal hIPTCR As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' hOut and uSize come back by address as Integers.
    ''' </summary>
    Public Declare Function IS40_IPTCExport Lib "_ISource40.dll" Alias "_IS40_IPTCExport" (ByVal hIPTC As Integer, ByRef hOut As Integer, ByRef uSize As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_IPTCGetTag Lib "_ISource40.dll" Alias "_IS40_IPTCGetTag" (ByVal hIPTC As Integer, ByVal uSection As Integer, ByVal uTagID As Integer, ByVal uIndex As Integer, ByRef phData As Integer, ByRef puLen As Integer) As Integer
    Public Declare Function IS40_IPTCGetTagList Lib "_ISource40.dll" Alias "_IS40_IPTCGetTagList" (ByVal hIPTC As Integer, ByRef phString As Integer, ByRef puLen As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Returns an Integer handle with the same type as the hIPTC parameters of the other IPTC
    ''' declarations.
    ''' </summary>
    Public Declare Function IS40_IPTCInitialize Lib "_ISource40.dll" Alias "_IS40_IPTCInitialize" (ByVal hSrc As Integer, ByVal uFrameIdx As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' pData is a 32-bit address, so pin the array before narrowing its address to Integer.
    ''' </summary>
    Public Declare Function IS40_IPTCInitializeFromByteArray Lib "_ISource40.dll" Alias "_IS40_IPTCInitializeFromByteArray" (ByVal pData As Integer, ByVal uDataLength As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_IPTCRelease Lib "_ISource40.dll" Alias "_IS40_IPTCRelease" (ByVal hIPTC As Integer) As Integer
    Public Declare Function IS40_IPTCWriteAddTagData Lib "_ISource40.dll" Alias "_IS40_IPTCWriteAddTagData" (ByVal hIPTC As Integer, ByVal uSection As Integer, ByVal uID As Integer, ByVal pData As Integer, ByVal uDataLen As Integer) As Integer
    Public Declare Function IS40_IPTCWriteDestroy Lib "_ISource40.dll" Alias "_IS40_IPTCWriteDestroy" (ByVal hIPTC As Integer) As Integer
    Public Declare Function IS40_IPTCWriteInit Lib "_ISource40.dll" Alias "_IS40_IPTCWriteInit" () As Integer

    '/**** JPG ****/
    Public Declare Function IS40_AddJPGOutputMarker Lib "_ISource40.dll" Alias "_IS40_AddJPGOutputMarker" (ByVal pData As Integer, ByVal uDataLen As Integer, ByVal uDataType As Integer) As Integer
    ''' <summary>
    ''' pText is converted to ANSI by the Declare default.
    ''' </summary>
    Public Declare Function IS40_AddJPGOutputText Lib "_ISource40.dll" Alias "_IS40_AddJPGOutputText" (ByVal pText As String) As Integer
    Public Declare Function IS40_ClearJPGInputMarkers Lib "_ISource40.dll" Alias "_IS40_ClearJPGInputMarkers" () As Integer
    Public Declare Function IS40_ClearJPGInputText Lib "_ISource40.dll" Alias "_IS40_ClearJPGInputText" () As Integer
    Public Declare Function IS40_ClearJPGOutputMarkers Lib "_ISource40.dll" Alias "_IS40_ClearJPGOutputMarkers" () As Integer
    Public Declare Function IS40_ClearJPGOutputText Lib "_ISource40.dll" Alias "_IS40_ClearJPGOutputText" () As Integer
    Public Declare Sub IS40_CopyJPGInputMetadataToOutputMetadata Lib "_ISource40.dll" Alias "_IS40_CopyJPGInputMetadataToOutputMetadata" ()
    ''' <summary>
    ''' Both handles are Integers here, unlike the IntPtr handles returned by IS40_OpenFileSource
    ''' and IS40_OpenFileDest, which must be narrowed to pass.
    ''' </summary>
    Public Declare Function IS40_CopyJPGWithNewMarkers Lib "_ISource40.dll" Alias "_IS40_CopyJPGWithNewMarkers" (ByVal hSource As Integer, ByVal hDest As Integer, ByVal uFlag As Integer) As Integer
    Public Declare Function IS40_DestroyReadJPGLines Lib "_ISource40.dll" Alias "_IS40_DestroyReadJPGLines" (ByVal hSingle As Integer) As Integer
    Public Declare Function IS40_DestroyWriteJPGLines Lib "_ISource40.dll" Alias "_IS40_DestroyWriteJPGLines" (ByVal hSingle As Integer) As Integer
    ''' <summary>
    ''' A DllImport declaration with UInteger outputs. The DPI structure goes by address, as in
    ''' IS40_GetBMPDims.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetJPGDims")> Public Shared Function IS40_GetJPGDims(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByRef puBitDepth As UInteger, ByRef puColorSpace As UInteger, ByRef puFlags As UInteger, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As Boolean
    End Function
    Public Declare Function IS40_GetJPGInputMarker Lib "_ISource40.dll" Alias "_IS40_GetJPGInputMarker" (ByVal uIndex As Integer, ByRef phData As Integer, ByRef puDataLen As Integer, ByRef puDataType As Integer) As Integer
    Public Declare Function IS40_GetJPGInputMarkerCount Lib "_ISource40.dll" Alias "_IS40_GetJPGInputMarkerCount" () As Integer
    Public Declare Function IS40_GetJPGInputText Lib "_ISource40.dll" Alias "_IS40_GetJPGInputText" (ByVal uIndex As Integer) As Integer
    Public Declare Function IS40_GetJPGInputTextCount Lib "_ISource40.dll" Alias "_IS40_GetJPGInputTextCount" () As Integer
    ''' <summary>
    ''' Both sizes come back through the caller's Integer variables.
    ''' </summary>
    Public Declare Function IS40_GetJPGMCUSize Lib "_ISource40.dll" Alias "_IS40_GetJPGMCUSize" (ByVal hSource As Integer, ByRef pMCUX As Integer, ByRef pMCUY As Integer) As Integer
    Public Declare Function IS40_GetJPGOutputMarker Lib "_ISource40.dll" Alias "_IS40_GetJPGOutputMarker" (ByVal uIndex As Integer, ByRef phData As Integer, ByRef puDataLen As Integer, ByRef puDataType As Integer) As Integer
    Public Declare Function IS40_GetJPGOutputMarkerCount Lib "_ISource40.dll" Alias "_IS40_GetJPGOutputMarkerCount" () As Integer
    ''' <summary>
    ''' Returns an Integer with the same type as the hSingle parameter of IS40_ReadNextJPGLine and
    ''' IS40_DestroyReadJPGLines.
    ''' </summary>
    Public Declare Function IS40_InitReadJPGLines Lib "_ISource40.dll" Alias "_IS40_InitReadJPGLines" (ByVal hSource As Integer, ByRef puWidth As Integer, ByRef puHeight As Integer, ByVal uBitsPerPixel As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_InitWriteJPGLines Lib "_ISource40.dll" Alias "_IS40_InitWriteJPGLines" (ByVal hDest As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uQuality As Integer, ByVal uBitsPerPixel As Integer, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Returns an Integer, so test it with &lt;&gt; 0 rather than comparing it with True.
    ''' </summary>
    Public Declare Function IS40_JPGCanDoLosslessTransform Lib "_ISource40.dll" Alias "_IS40_JPGCanDoLosslessTransform" (ByVal hSource As Integer, ByVal uFlag As Integer) As Integer
    Public Declare Function IS40_JPGTransform Lib "_ISource40.dll" Alias "_IS40_JPGTransform" (ByVal hSource As Integer, ByVal hDest As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' The crop rectangle goes by address, and both handles are IntPtr.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_JPGTransformCrop")> Public Shared Function IS40_JPGTransformCrop(ByVal hSource As IntPtr, ByVal hDest As IntPtr, ByRef pCropRect As Rect, ByVal uFlags As UInteger) As Boolean
    End Function
    Public Declare Function IS40_ReadJPG Lib "_ISource40.dll" Alias "_IS40_ReadJPG" (ByVal hSource As Integer, ByRef puWidth As Integer, ByRef puHeight As Integer, ByVal uBitsPerPixel As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_ReadJPGMarkers Lib "_ISource40.dll" Alias "_IS40_ReadJPGMarkers" (ByVal hSource As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' pRow receives a 32-bit address and puRowIndex a row index, both through the caller's
    ''' variables.
    ''' </summary>
    Public Declare Function IS40_ReadNextJPGLine Lib "_ISource40.dll" Alias "_IS40_ReadNextJPGLine" (ByVal hSingle As Integer, ByRef pRow As Integer, ByRef puRowIndex As Integer) As Integer
    Public Declare Sub IS40_SetJPGDCT Lib "_ISource40.dll" Alias "_IS40_SetJPGDCT" (ByVal uDCT As Integer)
    ''' <summary>
    ''' Numerator and denominator are separate Integers, for example 1 and 2 for a one-half scale.
    ''' </summary>
    Public Declare Sub IS40_SetJPGDCTScaleFactors Lib "_ISource40.dll" Alias "_IS40_SetJPGDCTScaleFactors" (ByVal uNumerator As Integer, ByVal uDenominator As Integer)
    ''' <summary>
    ''' Both parameters are ByRef Integer, so pass the first element of each Integer array.
    ''' </summary>
    Public Declare Sub IS40_SetJPGDownsampleFactors Lib "_ISource40.dll" Alias "_IS40_SetJPGDownsampleFactors" (ByRef uHFactors As Integer, ByRef uVFactors As Integer)
    Public Declare Function IS40_SetJPGOutputMarker Lib "_ISource40.dll" Alias "_IS40_SetJPGOutputMarker" (ByVal uIdx As Integer, ByVal pData As Integer, ByVal uDataLen As Integer, ByVal uDataType As Integer) As Integer
    Public Declare Sub IS40_SetJPGSmoothingFactor Lib "_ISource40.dll" Alias "_IS40_SetJPGSmoothingFactor" (ByVal uSmoothing As Integer)
    ''' <summary>
    ''' uQuality is a ByVal Integer; pImg is a 32-bit address that must be pinned.
    ''' </summary>
    Public Declare Function IS40_WriteJPG Lib "_ISource40.dll" Alias "_IS40_WriteJPG" (ByVal hDest As Integer, ByVal pImg As Integer, ByVal uWidth As Integer, ByVal uHeight As Integer, ByVal uBitsPerPixel As Integer, ByVal uRowStride As Integer, ByVal uQuality As Integer, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As Integer) As Integer
    Public Declare Function IS40_WriteNextJPGLine Lib "_ISource40.dll" Alias "_IS40_WriteNextJPGLine" (ByVal hSingle As Integer, ByVal pRow As Integer) As Integer

    '-- ENTERING IMGSOURCE19.H(METAFILE.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadMetafile")> Public Shared Function IS40_ReadMetafile(<MarshalAs(UnmanagedType.LPStr)> ByVal pFileName As String, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uDefWidth As UInteger, ByVal uDefHeight As UInteger, ByVal clrBackground As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadMetafileHandle")> Public Shared Function IS40_ReadMetafileHandle(ByVal hEmf As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uDefWidth As UInteger, ByVal uDefHeight As UInteger, ByVal clrBackground As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' hDest and pImg are IntPtr; the UInteger result is returned unchanged.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteRGBToMetafile")> Public Shared Function IS40_WriteRGBToMetafile(ByVal hDest As IntPtr, ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal uType As UInteger, ByVal uFlags As UInteger) As UInteger
    End Function

    '-- ENTERING IMGSOURCE23.H(OVERLAY.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AlphaBlend8BitGray")> Public Shared Function IS40_AlphaBlend8BitGray(ByVal pImage1 As IntPtr, ByVal uBottomWidth As UInteger, ByVal uBottomHeight As UInteger, ByVal uBottomRowStride As UInteger, ByVal pImage2 As IntPtr, ByVal uTopWidth As UInteger, ByVal uTopHeight As UInteger, ByVal uTopRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AlphaBlendColor")> Public Shared Function IS40_AlphaBlendColor(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal pAlpha As IntPtr, ByVal uAlphaWidth As UInteger, ByVal uAlphaHeight As UInteger, ByVal uAlphaRowStride As UInteger, ByVal clrBlend As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pAlphaMask is a separate IntPtr buffer. The bottom and top images each carry their own
    ''' width, height and stride.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AlphaBlendRGB")> Public Shared Function IS40_AlphaBlendRGB(ByVal pRGB1 As IntPtr, ByVal uBottomWidth As UInteger, ByVal uBottomHeight As UInteger, ByVal uBottomRowStride As UInteger, ByVal pRGB2 As IntPtr, ByVal uTopWidth As UInteger, ByVal uTopHeight As UInteger, ByVal uTopRowStride As UInteger, ByVal pAlphaMask As IntPtr, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AlphaBlendRGBA")> Public Shared Function IS40_AlphaBlendRGBA(ByVal pRGB As IntPtr, ByVal uWidthRGB As UInteger, ByVal uHeightRGB As UInteger, ByVal uBottomRowStride As UInteger, ByVal pRGBA As IntPtr, ByVal uWidthRGBA As UInteger, ByVal uHeightRGBA As UInteger, ByVal uTopRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AlphaBlendRGBAToRGBA")> Public Shared Function IS40_AlphaBlendRGBAToRGBA(ByVal pRGBA1 As IntPtr, ByVal uBottomWidth As UInteger, ByVal uBottomHeight As UInteger, ByVal uBottomRowStride As UInteger, ByVal pRGBA2 As IntPtr, ByVal uTopWidth As UInteger, ByVal uTopHeight As UInteger, ByVal uTopRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Overlay1Bit")> Public Shared Function IS40_Overlay1Bit(ByVal pImageBottom As IntPtr, ByVal uWidthBottom As UInteger, ByVal uHeightBottom As UInteger, ByVal uBottomRowStride As UInteger, ByVal pImageTop As IntPtr, ByVal uWidthTop As UInteger, ByVal uHeightTop As UInteger, ByVal uTopRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uMode As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Overlay1BitMasked")> Public Shared Function IS40_Overlay1BitMasked(ByVal pImageBottom As IntPtr, ByVal uWidthBottom As UInteger, ByVal uHeightBottom As UInteger, ByVal uBottomRowStride As UInteger, ByVal pImageTop As IntPtr, ByVal uWidthTop As UInteger, ByVal uHeightTop As UInteger, ByVal uTopRowStride As UInteger, ByVal pMask As IntPtr, ByVal uMaskRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The two palettes go by address as first elements of RGBQUAD arrays. fOpacity is a Double and
    ''' uTransColorIdx a UInteger.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Overlay8Bit")> Public Shared Function IS40_Overlay8Bit(ByVal pImageBottom As IntPtr, ByVal uWidthBottom As UInteger, ByVal uHeightBottom As UInteger, ByVal uBottomRowStride As UInteger, ByVal uBottomPalColors As UInteger, ByRef pPalBottom As RGBQUAD, ByVal pImageTop As IntPtr, ByVal uWidthTop As UInteger, ByVal uHeightTop As UInteger, ByVal uTopRowStride As UInteger, ByRef pPalTop As RGBQUAD, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal fOpacity As Double, ByVal uTransColorIdx As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Overlay8BitToRGB")> Public Shared Function IS40_Overlay8BitToRGB(ByVal pRGB1 As IntPtr, ByVal uuBottomWidth As UInteger, ByVal uuBottomHeight As UInteger, ByVal uBottomRowStride As UInteger, ByVal p8Bit As IntPtr, ByVal uTopWidth As UInteger, ByVal uTopHeight As UInteger, ByVal uTopRowStride As UInteger, ByVal pPal As IntPtr, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal fOpacity As Double, ByVal uTransColorIdx As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Overlay8BitTransIdxOnRGBA")> Public Shared Function IS40_Overlay8BitTransIdxOnRGBA(ByVal pBottomImg As IntPtr, ByVal uBottomImageWidth As UInteger, ByVal uBottomImageHeight As UInteger, ByVal uBottomRowStride As UInteger, ByVal pTopImg As IntPtr, ByVal uTopImageWidth As UInteger, ByVal uTopImageHeight As UInteger, ByVal uTopRowStride As UInteger, ByRef pPalTop As RGBQUAD, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uTransColorIdx As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Two DIB addresses, two UInteger flag words and a Double go ByVal.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OverlayDIBOnDIB")> Public Shared Function IS40_OverlayDIBOnDIB(ByVal pDIBBottom As IntPtr, ByVal pDIBTop As IntPtr, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uFlags1 As UInteger, ByVal uFlags2 As UInteger, ByVal fK As Double) As Boolean
    End Function
    ''' <summary>
    ''' fOpacity, fK and uMode go ByVal. Both images share uChannelsPerPixel.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OverlayImage")> Public Shared Function IS40_OverlayImage(ByVal pBottom As IntPtr, ByVal uBottomWidth As UInteger, ByVal uBottomHeight As UInteger, ByVal uChannelsPerPixel As UInteger, ByVal uBottomRowStride As UInteger, ByVal pTop As IntPtr, ByVal uTopWidth As UInteger, ByVal uTopHeight As UInteger, ByVal uTopRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal fOpacity As Double, ByVal fK As Double, ByVal uMode As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OverlayImage8BitAlpha")> Public Shared Function IS40_OverlayImage8BitAlpha(ByVal pBottomImg As IntPtr, ByVal uBottomWidth As UInteger, ByVal uBottomHeight As UInteger, ByVal uBottomRowStride As UInteger, ByVal pTopImg As IntPtr, ByVal uTopWidth As UInteger, ByVal uTopHeight As UInteger, ByVal uTopRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uPalColors As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OverlayImage8BitAlphaOnRGB")> Public Shared Function IS40_OverlayImage8BitAlphaOnRGB(ByVal pBottomImg As IntPtr, ByVal uBottomWidth As UInteger, ByVal uBottomHeight As UInteger, ByVal uBottomRowStride As UInteger, ByVal pTopImg As IntPtr, ByVal uTopWidth As UInteger, ByVal uTopHeight As UInteger, ByVal uTopRowStride As UInteger, ByRef pPalTop As RGBQUAD, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OverlayImageDouble")> Public Shared Function IS40_OverlayImageDouble(ByVal pImageBottom As IntPtr, ByVal uBottomWidth As UInteger, ByVal uBottomHeight As UInteger, ByVal uBottomRowStride As UInteger, ByVal pTop As IntPtr, ByVal uTopWidth As UInteger, ByVal uTopHeight As UInteger, ByVal uTopRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal uComponentsPerPixel As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OverlayRGBOnRGBA")> Public Shared Function IS40_OverlayRGBOnRGBA(ByVal pRGBA As IntPtr, ByVal uBottomWidth As UInteger, ByVal uBottomHeight As UInteger, ByVal uBottomRowStride As UInteger, ByVal pRGB As IntPtr, ByVal uTopWidth As UInteger, ByVal uTopHeight As UInteger, ByVal uTopRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal fOpacity As Double, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OverlayRGBTrans")> Public Shared Function IS40_OverlayRGBTrans(ByVal pRGB1 As IntPtr, ByVal uBottomWidth As UInteger, ByVal uBottomHeight As UInteger, ByVal uBottomRowStride As UInteger, ByVal pRGB2 As IntPtr, ByVal uTopWidth As UInteger, ByVal uTopHeight As UInteger, ByVal uTopRowStride As UInteger, ByVal iXPos As Integer, ByVal iYPos As Integer, ByVal fOpacity As Double, ByVal clrTrans As UInteger, ByVal uTolerance As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function

    '-- ENTERING IMGSOURCE24.H(PAX.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AddPAXOutputTag")> Public Shared Function IS40_AddPAXOutputTag(<MarshalAs(UnmanagedType.LPStr)> ByVal pName As String, ByRef pData As IntPtr, ByVal uDataLen As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ClearPAXOutputTags")> Public Shared Sub IS40_ClearPAXOutputTags()
    End Sub
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyReadPAXLines")> Public Shared Function IS40_DestroyReadPAXLines(ByVal hSingle As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyWritePAXLines")> Public Shared Function IS40_DestroyWritePAXLines(ByVal hSingle As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' pPassword is an LPStr ANSI string, and the three sizes come back through UInteger variables.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPAXDims")> Public Shared Function IS40_GetPAXDims(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByRef puBitDepth As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pPassword As String, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPAXID")> Public Shared Function IS40_GetPAXID(ByVal hSource As IntPtr, ByRef pID As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPAXInputInfo")> Public Shared Function IS40_GetPAXInputInfo(<MarshalAs(UnmanagedType.LPStr)> ByVal pAppName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal pAuthor As String, ByRef pID As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPAXInputTag")> Public Shared Function IS40_GetPAXInputTag(ByVal uIndex As UInteger, ByRef pName As IntPtr, ByRef phData As IntPtr, ByRef puDataLen As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPAXInputTagCount")> Public Shared Function IS40_GetPAXInputTagCount() As UInteger
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPAXPalette")> Public Shared Function IS40_GetPAXPalette(ByVal hSource As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal pPassword As String, ByRef pPalColors As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Returns an IntPtr handle with the same type as the hSingle parameter of IS40_ReadNextPAXLine
    ''' and IS40_DestroyReadPAXLines. pPal is a raw buffer address.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitReadPAXLines")> Public Shared Function IS40_InitReadPAXLines(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal pPassword As String) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitWritePAXLines")> Public Shared Function IS40_InitWritePAXLines(ByVal hDest As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal pPal As IntPtr, ByVal uBitsPerPixel As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pPassword As String, ByVal uEncType As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' pOutID is written back through the caller's IntPtr variable.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_MakePAXID")> Public Shared Function IS40_MakePAXID(<MarshalAs(UnmanagedType.LPStr)> ByVal pSeedString1 As String, <MarshalAs(UnmanagedType.LPStr)> ByVal pSeedString2 As String, ByRef pOutID As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' pRow comes back as an IntPtr row address, so no narrowing is needed before Marshal.Copy.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadNextPAXLine")> Public Shared Function IS40_ReadNextPAXLine(ByVal hSingle As IntPtr, ByRef pRow As IntPtr, ByRef puRowIndex As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadPAX")> Public Shared Function IS40_ReadPAX(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal pPassword As String, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetPAXOutputInfo")> Public Shared Function IS40_SetPAXOutputInfo(<MarshalAs(UnmanagedType.LPStr)> ByVal pAppName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal pAuthor As String, ByVal pID As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteNextPAXLine")> Public Shared Function IS40_WriteNextPAXLine(ByVal hSingle As IntPtr, ByVal pRow As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' Unlike the other DllImport writers, the palette here goes ByRef as a single RGBQUAD, so pass
    ''' the first element of an RGBQUAD array.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WritePAX")> Public Shared Function IS40_WritePAX(ByVal hDest As IntPtr, ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pPassword As String, ByVal uEncType As UInteger, ByVal uBitsPerPixel As UInteger, ByRef pPal As RGBQUAD, ByVal uFlags As UInteger) As UInteger
    End Function

    '-- ENTERING IMGSOURCE27.H(PCD.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPCDIndexImageCount")> Public Shared Function IS40_GetPCDIndexImageCount(ByVal hSource As IntPtr, ByVal uFlags As UInteger) As UInteger
    End Function
    ''' <summary>
    ''' uSubImage selects which image to read. Width and height come back through UInteger
    ''' variables.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadPCD")> Public Shared Function IS40_ReadPCD(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uSubImage As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadPCDIndex")> Public Shared Function IS40_ReadPCDIndex(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uIndex As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function

    '-- ENTERING IMGSOURCE28.H(PCX.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyReadPCXLines")> Public Shared Function IS40_DestroyReadPCXLines(ByVal hSingle As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyWritePCXLines")> Public Shared Function IS40_DestroyWritePCXLines(ByVal hSingle As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' The DPI structure goes by address as a 24-byte IS4DPIStruct.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPCXDims")> Public Shared Function IS40_GetPCXDims(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByRef puBitDepth As UInteger, ByRef pDPI As IS4DPIStruct, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPCXPalette")> Public Shared Function IS40_GetPCXPalette(ByVal hSource As IntPtr, ByRef pPalColors As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Returns an IntPtr line reader with the same type as the hSingle parameters of the PCX line
    ''' calls.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitReadPCXLines")> Public Shared Function IS40_InitReadPCXLines(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal pPal As IntPtr) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitWritePCXLines")> Public Shared Function IS40_InitWritePCXLines(ByVal hDest As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadNextPCXLine")> Public Shared Function IS40_ReadNextPCXLine(ByVal hSingle As IntPtr, ByRef pRow As IntPtr, ByRef puRowIndex As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadPCX")> Public Shared Function IS40_ReadPCX(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteNextPCXLine")> Public Shared Function IS40_WriteNextPCXLine(ByVal hSingle As IntPtr, ByVal pRow As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WritePCX")> Public Shared Function IS40_WritePCX(ByVal hDest As IntPtr, ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal pPal As IntPtr, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As UInteger
    End Function

    '-- ENTERING IMGSOURCE29.H(PHOTOSHOP.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AddPSDResource")> Public Shared Function IS40_AddPSDResource(ByVal hPSDMgr As IntPtr, ByVal resID As IntPtr, ByVal pData As IntPtr, ByVal uDataLen As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pDescription As String, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_CopyPSDResourceManager")> Public Shared Function IS40_CopyPSDResourceManager(ByVal hPSDMgrSrc As IntPtr, ByVal hPSDMgrDest As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_CopyPSDWithNewResources")> Public Shared Function IS40_CopyPSDWithNewResources(ByVal hSource As IntPtr, ByVal hDest As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyPSDResourceManager")> Public Shared Function IS40_DestroyPSDResourceManager(ByVal hPSDMgr As IntPtr) As Boolean
    End Function
    ' PURPOSE:  This function searches a Photoshop resource block for a version
    ' resources.
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ExaminePhotoshopResources")> Public Shared Function IS40_ExaminePhotoshopResources(ByVal pPhotoshopData As IntPtr, ByVal uPSLength As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ExportPSDResourceBlock")> Public Shared Function IS40_ExportPSDResourceBlock(ByVal hPSDMgr As IntPtr, ByRef phData As IntPtr, ByRef puDataLen As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_FillPSDResourceManagerFromByteArray")> Public Shared Function IS40_FillPSDResourceManagerFromByteArray(ByVal hPSDMgr As IntPtr, ByVal pData As IntPtr, ByVal uDataLen As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_FillPSDResourceManagerFromSource")> Public Shared Function IS40_FillPSDResourceManagerFromSource(ByVal hPSDMgr As IntPtr, ByVal hSource As IntPtr, ByVal uTiffFrameIdx As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' resID, the data and the description each come back as an address plus a length through
    ''' ByRef.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPSDResource")> Public Shared Function IS40_GetPSDResource(ByVal hPSDMgr As IntPtr, ByRef resID As IntPtr, ByRef phData As IntPtr, ByRef puDataLen As UInteger, ByRef phDesc As IntPtr, ByRef puDescLen As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPSDResourceList")> Public Shared Function IS40_GetPSDResourceList(ByVal hPSDMgr As IntPtr, ByRef pU16Items As IntPtr, ByRef puItemCount As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Returns an IntPtr manager handle with the same type as the hPSDMgr parameters of the other
    ''' PSD resource calls.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitializePSDResourceManager")> Public Shared Function IS40_InitializePSDResourceManager(ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_RemovePSDResource")> Public Shared Function IS40_RemovePSDResource(ByVal hPSDMgr As IntPtr, ByVal resID As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' A Sub, so no result comes back; pData must stay valid for the call.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetPSDOutputResourceBlock")> Public Shared Sub IS40_SetPSDOutputResourceBlock(ByVal pData As IntPtr, ByVal uDataCount As UInteger)
    End Sub

    '-- ENTERING IMGSOURCE30.H(PING.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_AddPNGOutputText")> Public Shared Function IS40_AddPNGOutputText(<MarshalAs(UnmanagedType.LPStr)> ByVal pText As String, <MarshalAs(UnmanagedType.LPStr)> ByVal pKey As String, ByVal bCompress As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ClearPNGInputText")> Public Shared Function IS40_ClearPNGInputText() As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ClearPNGOutputText")> Public Shared Function IS40_ClearPNGOutputText() As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_CopyPNGInputMetadataToOutputMetadata")> Public Shared Sub IS40_CopyPNGInputMetadataToOutputMetadata()
    End Sub
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyReadPNGLines")> Public Shared Function IS40_DestroyReadPNGLines(ByVal hSingle As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyWritePNGLines")> Public Shared Function IS40_DestroyWritePNGLines(ByVal hSingle As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' Every output comes back through its own UInteger variable, and the DPI structure goes by
    ''' address.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPNGDims")> Public Shared Function IS40_GetPNGDims(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByRef puBitDepth As UInteger, ByRef puColorType As UInteger, ByRef puInterlaceType As UInteger, ByRef puTransIndex As UInteger, ByRef puTransRed As UInteger, ByRef puTransGreen As UInteger, ByRef puTransBlue As UInteger, ByRef puTransGray As UInteger, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' The key and text come back as IntPtr addresses. Marshal.PtrToStringAnsi reads each of them,
    ''' since no lengths are returned.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPNGInputText")> Public Shared Function IS40_GetPNGInputText(ByVal uIndex As UInteger, ByRef pKey As IntPtr, ByRef pText As IntPtr, ByRef puCompression As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPNGInputTextCount")> Public Shared Function IS40_GetPNGInputTextCount() As UInteger
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPNGPalette")> Public Shared Function IS40_GetPNGPalette(ByVal hSource As IntPtr, ByRef pPalColors As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Returns an IntPtr line reader with the same type as the hSingle parameters of the PNG line
    ''' calls.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitReadPNGLines")> Public Shared Function IS40_InitReadPNGLines(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' fGammaVal is an 8-byte Double. pPal and uColors describe an unmanaged palette.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitWritePNGLines")> Public Shared Function IS40_InitWritePNGLines(ByVal hDest As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uWidthBytes As UInteger, ByVal uBitDepth As UInteger, ByVal uColors As UInteger, ByVal pPal As IntPtr, ByVal uColorType As UInteger, ByVal fGammaVal As Double, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' A Sub whose five results come back through the caller's variables.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_PNGGetLastBackground")> Public Shared Sub IS40_PNGGetLastBackground(ByRef puIndex As UInteger, ByRef puRed As UInteger, ByRef puGreen As UInteger, ByRef puBlue As UInteger, ByRef puGray As UInteger)
    End Sub
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_PNGReadPNGText")> Public Shared Function IS40_PNGReadPNGText(ByVal hSource As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ' PURPOSE:  Set a background color for a transparent PNG in RGB and Grayscale
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_PNGSetDefBackground")> Public Shared Sub IS40_PNGSetDefBackground(ByVal uIndex As UInteger, ByVal uRed As UInteger, ByVal uGreen As UInteger, ByVal uBlue As UInteger, ByVal uGray As UInteger)
    End Sub
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_PNGSetScreenGamma")> Public Shared Sub IS40_PNGSetScreenGamma(ByVal fScreenGamma As Double)
    End Sub
    ''' <summary>
    ''' bSet is marshaled as a 4-byte BOOL, and the other five values go ByVal.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_PNGSetTransparencyIndex")> Public Shared Sub IS40_PNGSetTransparencyIndex(ByVal bSet As Boolean, ByVal uIndex As UInteger, ByVal uRed As UInteger, ByVal uGreen As UInteger, ByVal uBlue As UInteger, ByVal uGray As UInteger)
    End Sub
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadNextPNGLine")> Public Shared Function IS40_ReadNextPNGLine(ByVal hSingle As IntPtr, ByRef pRow As IntPtr, ByRef puRowIndex As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadPNG")> Public Shared Function IS40_ReadPNG(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteNextPNGLine")> Public Shared Function IS40_WriteNextPNGLine(ByVal hSingle As IntPtr, ByVal pRow As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WritePNG")> Public Shared Function IS40_WritePNG(ByVal hDest As IntPtr, ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uWidthBytes As UInteger, ByVal uComponentBitDepth As UInteger, ByVal uColors As UInteger, ByVal pPal As IntPtr, ByVal uColorType As UInteger, ByVal fGammaVal As Double, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As UInteger
    End Function

    '-- ENTERING IMGSOURCE31.H(PNM.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPNMDims")> Public Shared Function IS40_GetPNMDims(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByRef puMaxVal As UInteger, ByRef pFormat As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' uBpp is a ByVal UInteger, and the result is an IntPtr.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadPNM")> Public Shared Function IS40_ReadPNM(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uBpp As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WritePNM")> Public Shared Function IS40_WritePNM(ByVal hDest As IntPtr, ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal uMaxVal As UInteger, ByVal uFlags As UInteger) As UInteger
    End Function

    '-- ENTERING IMGSOURCE32.H(PSDTOOLS.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPSDDims")> Public Shared Function IS40_GetPSDDims(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByRef puMode As UInteger, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPSDDimsEx")> Public Shared Function IS40_GetPSDDimsEx(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByRef puBitDepth As UInteger, ByRef puMode As UInteger, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPSDPalette")> Public Shared Function IS40_GetPSDPalette(ByVal hSource As IntPtr, ByRef pPalColors As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' ISPSDThumbnailInfo is 32 bytes, seven Integers and two Shorts, and goes by address. The
    ''' returned IntPtr is separate from it.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPSDThumbnail")> Public Shared Function IS40_GetPSDThumbnail(ByVal hSource As IntPtr, ByRef pThumbnailInfo As ISPSDThumbnailInfo, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadPSD")> Public Shared Function IS40_ReadPSD(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WritePSD")> Public Shared Function IS40_WritePSD(ByVal hDest As IntPtr, ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As UInteger
    End Function

    '-- ENTERING IMGSOURCE33.H(RESIZE.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Resize8Masked")> Public Shared Function IS40_Resize8Masked(ByVal pIn As IntPtr, ByVal uSrcWidthPix As UInteger, ByVal uSrcHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal uDestWidthPix As UInteger, ByVal uDestHeight As UInteger, ByVal uOutRowStride As UInteger, ByVal pPal As IntPtr, ByVal uColors As UInteger, ByVal maskIdx As Byte) As Boolean
    End Function
    ''' <summary>
    ''' phOutDIB is written back through the caller's IntPtr variable.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ResizeDIB")> Public Shared Function IS40_ResizeDIB(ByVal pInDIB As IntPtr, ByVal uOutW As UInteger, ByVal uOutH As UInteger, ByRef phOutDIB As IntPtr, ByVal uMethod As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ResizeImage")> Public Shared Function IS40_ResizeImage(ByVal pImgSrc As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pImgDest As IntPtr, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger, ByVal uOutRowStride As UInteger, ByVal uComponentsPerPixel As UInteger, ByVal uMode As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ResizeImage1")> Public Shared Function IS40_ResizeImage1(ByVal pImgSrc As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pImgDest As IntPtr, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger, ByVal uOutRowStride As UInteger, ByVal uCutOff As UInteger, ByVal uMode As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ResizeImage1To8Gray")> Public Shared Function IS40_ResizeImage1To8Gray(ByVal pImgSrc As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pImgDest As IntPtr, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger, ByVal uOutRowStride As UInteger, ByVal uMode As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ResizeImage8")> Public Shared Function IS40_ResizeImage8(ByVal pImgSrc As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pImgDest As IntPtr, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger, ByVal uOutRowStride As UInteger, ByVal pPal As IntPtr, ByVal uPalColors As UInteger, ByVal uMode As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ResizeImage8To24")> Public Shared Function IS40_ResizeImage8To24(ByVal pImgSrc As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pImgDest As IntPtr, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger, ByVal uOutRowStride As UInteger, ByVal pPal As IntPtr, ByVal uMode As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ResizeImageMasked")> Public Shared Function IS40_ResizeImageMasked(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uSrcRowStride As UInteger, ByVal pImageOut As IntPtr, ByVal uOutWidth As UInteger, ByVal uOutHeight As UInteger, ByVal uOutRowStride As UInteger, ByVal clrMask As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function

    '-- ENTERING IMGSOURCE34.H(ROTATE.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetRotatedBufSize")> Public Shared Function IS40_GetRotatedBufSize(ByVal radians As Double, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger) As UInteger
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetRotatedPixelSize")> Public Shared Function IS40_GetRotatedPixelSize(ByVal radians As Double, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByRef pWidth As UInteger, ByRef pHeight As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_QuickRotate1Bit")> Public Shared Function IS40_QuickRotate1Bit(ByVal pInBuf As IntPtr, ByVal nInWidth As UInteger, ByVal nInHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pOutBuf As IntPtr, ByVal uOutRowStride As UInteger, ByVal uRotate As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_QuickRotateImage")> Public Shared Function IS40_QuickRotateImage(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pOutput As IntPtr, ByVal uOutRowStride As UInteger, ByVal uRotate As UInteger, ByVal uChannelsPerPixel As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' There is no stride parameter, so the image is taken as tightly packed in place.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_QuickRotateImageInPlace")> Public Shared Function IS40_QuickRotateImageInPlace(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRotate As UInteger, ByVal uChannels As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_RotateImage")> Public Shared Function IS40_RotateImage(ByVal inBuf As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal uOutRowStride As UInteger, ByVal pPal As IntPtr, ByVal uPalColors As UInteger, ByVal radians As Double, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_RotateOneBitImage")> Public Shared Function IS40_RotateOneBitImage(ByVal inBuf As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal uOutRowStride As UInteger, ByVal radians As Double, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' xOffset is signed, so shears in either direction can be requested. bFast is a 4-byte BOOL.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ShearImageX")> Public Shared Function IS40_ShearImageX(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal xOffset As Integer, ByVal uOutRowStride As UInteger, ByVal clrBack As UInteger, ByVal bFast As Boolean, ByVal pPal As IntPtr, ByVal uPalColors As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ShearImageY")> Public Shared Function IS40_ShearImageY(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal yOffset As Integer, ByVal uOutRowStride As UInteger, ByVal clrBack As UInteger, ByVal bFast As Boolean, ByVal pPal As IntPtr, ByVal uPalColors As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ShearOneBitX")> Public Shared Function IS40_ShearOneBitX(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal xOffset As Integer, ByVal uOutRowStride As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ShearOneBitY")> Public Shared Function IS40_ShearOneBitY(ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uInRowStride As UInteger, ByVal pOut As IntPtr, ByVal yOffset As Integer, ByVal uOutRowStride As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function

    '-- ENTERING IMGSOURCE35.H(RWMANIP.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_CloseDest")> Public Shared Function IS40_CloseDest(ByVal hDest As IntPtr) As UInteger
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_CloseSource")> Public Shared Function IS40_CloseSource(ByVal hSource As IntPtr) As UInteger
    End Function
    ''' <summary>
    ''' hMgr is IntPtr; the 4-byte BOOL result reads as Boolean.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_EOF")> Public Shared Function IS40_EOF(ByVal hMgr As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetPos")> Public Shared Function IS40_GetPos(ByVal hMgr As IntPtr, ByRef puPos As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetSize")> Public Shared Function IS40_GetSize(ByVal hMgr As IntPtr, ByRef puSize As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_IsValidManager")> Public Shared Function IS40_IsValidManager(ByVal hMgr As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_IsValidManagerNoErr")> Public Shared Function IS40_IsValidManagerNoErr(ByVal hMgr As IntPtr) As Boolean
    End Function
    ' PURPOSE:  Open a manager object for output to a file.
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OpenFileDest")> Public Shared Function IS40_OpenFileDest(<MarshalAs(UnmanagedType.LPStr)> ByVal pFileName As String, ByVal bAppend As Boolean) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OpenFileSource")> Public Shared Function IS40_OpenFileSource(<MarshalAs(UnmanagedType.LPStr)> ByVal pFileName As String) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OpenHandleDest")> Public Shared Function IS40_OpenHandleDest(ByVal handle As IntPtr, ByVal bAppend As Boolean) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OpenHandleSource")> Public Shared Function IS40_OpenHandleSource(ByVal handle As IntPtr) As IntPtr
    End Function
    ''' <summary>
    ''' Only the buffer's address and length are passed. A pinned managed array should therefore
    ''' stay pinned until IS40_CloseSource, and unmanaged memory should stay allocated until then.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OpenMemorySource")> Public Shared Function IS40_OpenMemorySource(ByVal pInBuf As IntPtr, ByVal uBufLen As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' Seven function pointers and the user data are Integers, and the result is an Integer despite
    ''' the DllImport form. Every delegate behind those pointers must stay referenced for as long as
    ''' the source may be used.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OpenUserSource")> Public Shared Function IS40_OpenUserSource(ByVal pOpenFn As Integer, ByVal pReadFn As Integer, ByVal pSeekFn As Integer, ByVal pPosFn As Integer, ByVal pSizeFn As Integer, ByVal pEOFFn As Integer, ByVal pCloseFn As Integer, ByVal uUserInfo As Integer) As Integer
    End Function
    ''' <summary>
    ''' pOutBuf and uBufLen describe caller memory that must stay valid for as long as the
    ''' destination uses it.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OpenMemoryDest")> Public Shared Function IS40_OpenMemoryDest(ByVal pOutBuf As IntPtr, ByVal uBufLen As UInteger, ByVal bAppend As Boolean) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OpenNullDest")> Public Shared Function IS40_OpenNullDest(ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' As with IS40_OpenUserSource, every function pointer is an Integer, and the delegates behind
    ''' them must be kept alive.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_OpenUserDest")> Public Shared Function IS40_OpenUserDest(ByVal pOpenFn As Integer, ByVal pWriteFn As Integer, ByVal pReadFn As Integer, ByVal pSeekFn As Integer, ByVal pPosFn As Integer, ByVal pSizeFn As Integer, ByVal pEOFFn As Integer, ByVal pCloseFn As Integer, ByVal bAppend As Integer, ByVal uUserInfo As Integer) As Integer
    End Function
    ''' <summary>
    ''' uDataLen is the size of pData, and the UInteger result is returned as is.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Read")> Public Shared Function IS40_Read(ByVal hSource As IntPtr, ByVal pData As IntPtr, ByVal uDataLen As UInteger) As UInteger
    End Function
    ''' <summary>
    ''' uOffset is a signed Integer, so backward seeks can be expressed. uOrigin is a UInteger.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Seek")> Public Shared Function IS40_Seek(ByVal hMgr As IntPtr, ByVal uOffset As Integer, ByVal uOrigin As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_Write")> Public Shared Function IS40_Write(ByVal hSource As IntPtr, ByVal pData As IntPtr, ByVal uDataLen As UInteger) As Boolean
    End Function

    '-- ENTERING IMGSOURCE37.H(TGA.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyWriteTGALines")> Public Shared Function IS40_DestroyWriteTGALines(ByVal hSingle As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' The three sizes come back through UInteger variables.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTGADims")> Public Shared Function IS40_GetTGADims(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByRef puBitDepth As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTGAPalette")> Public Shared Function IS40_GetTGAPalette(ByVal hSource As IntPtr, ByRef pPalColors As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitWriteTGALines")> Public Shared Function IS40_InitWriteTGALines(ByVal hDest As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadTGA")> Public Shared Function IS40_ReadTGA(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteNextTGALine")> Public Shared Function IS40_WriteNextTGALine(ByVal hSingle As IntPtr, ByVal pRow As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteTGA")> Public Shared Function IS40_WriteTGA(ByVal hDest As IntPtr, ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pPal As IntPtr, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As UInteger
    End Function

    '-- ENTERING IMGSOURCE38.H(TIFF.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyWriteTIFFLines")> Public Shared Function IS40_DestroyWriteTIFFLines(ByVal hSingle As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' The tag's bytes come back as an address and length through ByRef.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTIFFBinaryTag")> Public Shared Function IS40_GetTIFFBinaryTag(ByVal hSource As IntPtr, ByVal uFrameIdx As UInteger, ByVal uTiffTagID As UInteger, ByRef phData As IntPtr, ByRef puDataLen As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTIFFDims")> Public Shared Function IS40_GetTIFFDims(ByVal hSource As IntPtr, ByVal uPageIndex As UInteger, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByRef puBitDepth As UInteger, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Returns a UInteger count directly.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTIFFPageCount")> Public Shared Function IS40_GetTIFFPageCount(ByVal hSource As IntPtr) As UInteger
    End Function
    ''' <summary>
    ''' A Declare form with Integer handles. pVarData is written back through the caller's variable.
    ''' </summary>
    Public Declare Function IS40_GetTIFFTag Lib "_ISource40.dll" Alias "_IS40_GetTIFFTag" (ByVal hSource As Integer, ByVal uFrameIdx As Integer, ByVal uTiffTagID As Integer, ByRef pVarData As Integer) As Integer
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitWriteTIFFLines")> Public Shared Function IS40_InitWriteTIFFLines(ByVal hDest As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, ByVal uCompMode As UInteger, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' uFrameIndex selects the page, and the result is an IntPtr.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadTIFF")> Public Shared Function IS40_ReadTIFF(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, ByVal uFrameIndex As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetTIFF4thChannelAlphaHandlingMode")> Public Shared Sub IS40_SetTIFF4thChannelAlphaHandlingMode(ByVal iAlphaHandlingMode As Integer)
    End Sub
    ''' <summary>
    ''' pData is ByRef IntPtr, so the address of the caller's IntPtr variable is passed.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetTIFFBinaryTag")> Public Shared Sub IS40_SetTIFFBinaryTag(ByVal uTagID As UInteger, ByRef pData As IntPtr, ByVal uDataLen As UInteger, ByVal uFlags As UInteger)
    End Sub
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetTIFFJPGQuality")> Public Shared Sub IS40_SetTIFFJPGQuality(ByVal iQuality As Integer)
    End Sub
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetTIFFOrientation")> Public Shared Sub IS40_SetTIFFOrientation(ByVal iOrientation As Integer)
    End Sub
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetTIFFOutputStripSize")> Public Shared Sub IS40_SetTIFFOutputStripSize(ByVal iSize As Integer)
    End Sub
    ''' <summary>
    ''' The two tile dimensions go ByVal as UInteger.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetTIFFOutputTileSize")> Public Shared Sub IS40_SetTIFFOutputTileSize(ByVal uTileX As UInteger, ByVal uTileY As UInteger)
    End Sub
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteNextTIFFLine")> Public Shared Function IS40_WriteNextTIFFLine(ByVal hSingle As IntPtr, ByVal pRow As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteTIFF")> Public Shared Function IS40_WriteTIFF(ByVal hDest As IntPtr, ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal uInRowStride As UInteger, ByVal pPal As IntPtr, ByVal uCompMode As UInteger, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As UInteger
    End Function
    ''' <summary>
    ''' pageCallback is an Integer function pointer, and its delegate must stay referenced while the
    ''' write runs.
    ''' </summary>
    Public Declare Function IS40_WriteTiffMultiViaCB Lib "_ISource40.dll" Alias "_IS40_WriteTiffMultiViaCB" (ByVal hDest As Integer, ByVal pageCallback As Integer, ByVal uUserData As Integer, ByVal uFlags As Integer) As Integer
    ''' <summary>
    ''' Returns an IntPtr reader handle with the same type as the hReader parameters of the _TR
    ''' calls.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_CreateTIFFReader_TR")> Public Shared Function IS40_CreateTIFFReader_TR(ByVal hSource As IntPtr, ByVal uFrameIdx As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_CreateTIFFWriter_TW")> Public Shared Function IS40_CreateTIFFWriter_TW(ByVal hDest As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyGEOTIFFReader")> Public Shared Function IS40_DestroyGEOTIFFReader(ByVal hGeoTIFFReader As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyTIFFReader_TR")> Public Shared Function IS40_DestroyTIFFReader_TR(ByVal hReader As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyTIFFWriter_TW")> Public Shared Function IS40_DestroyTIFFWriter_TW(ByVal hTIFF As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Takes a TIFF reader handle and returns an IntPtr with the same type as the hGeoTIFFReader
    ''' parameters.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GeoTIFFCreateReader")> Public Shared Function IS40_GeoTIFFCreateReader(ByVal hTIFFReader As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GeoTIFFGetTag")> Public Shared Function IS40_GeoTIFFGetTag(ByVal hGeoTIFFReader As IntPtr, ByVal uTagID As UInteger, ByRef phData As IntPtr, ByRef puDataCount As UInteger, ByRef puDataType As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' x and y are ByRef doubles, so values go in and any updated values come back in the same
    ''' variables.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GeoTIFFTranslateCoordinates")> Public Shared Function IS40_GeoTIFFTranslateCoordinates(ByVal hGeoTIFFReader As IntPtr, ByRef x As Double, ByRef y As Double, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTIFFPageCount_TR")> Public Shared Function IS40_GetTIFFPageCount_TR(ByVal hReader As IntPtr) As UInteger
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTIFFTag_TR")> Public Shared Function IS40_GetTIFFTag_TR(ByVal hReader As IntPtr, ByVal uTiffTagID As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitializeTIFFWriter_TW")> Public Shared Function IS40_InitializeTIFFWriter_TW(ByVal hWriter As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, ByVal uCompMode As UInteger, ByRef pDPIStruct As IS4DPIStruct, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadTIFF_TR")> Public Shared Function IS40_ReadTIFF_TR(ByVal hReader As IntPtr, ByRef pWidth As UInteger, ByRef pHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal uFrameIdx As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' xposOrStripIndex and ypos pick the tile or strip. Width and height come back through
    ''' UInteger variables.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadTIFFTileOrStrip_TR")> Public Shared Function IS40_ReadTIFFTileOrStrip_TR(ByVal hReader As IntPtr, ByRef pWidth As UInteger, ByRef pHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal pPal As IntPtr, ByVal xposOrStripIndex As UInteger, ByVal ypos As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_SetTIFFPage_TR")> Public Shared Function IS40_SetTIFFPage_TR(ByVal hReader As IntPtr, ByVal uFrameIdx As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteDirectory_TW")> Public Shared Function IS40_WriteDirectory_TW(ByVal hWriter As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' Returns a UInteger; the image address and stride go ByVal.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteTIFF_TW")> Public Shared Function IS40_WriteTIFF_TW(ByVal hWriter As IntPtr, ByVal pImage As IntPtr, ByVal uRowStride As UInteger, ByVal uFlags As UInteger) As UInteger
    End Function

    '/**** TLA ****/
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyReadTLALines")> Public Shared Function IS40_DestroyReadTLALines(ByVal hSingle As IntPtr) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_DestroyWriteTLALines")> Public Shared Function IS40_DestroyWriteTLALines(ByVal hSingle As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' pPassword is ANSI; the three sizes come back by address.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTLADims")> Public Shared Function IS40_GetTLADims(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByRef puBitDepth As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pPassword As String, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTLAInputTag")> Public Shared Function IS40_GetTLAInputTag(ByVal uIndex As UInteger, ByRef phData As IntPtr, ByRef puDataLen As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTLAInputTagCount")> Public Shared Function IS40_GetTLAInputTagCount() As UInteger
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetTLAPalette")> Public Shared Function IS40_GetTLAPalette(ByVal hSource As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal pKey As String, ByRef pPalColors As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitReadTLALines")> Public Shared Function IS40_InitReadTLALines(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uBytesPerPixel As UInteger, ByVal pPal As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal pPassword As String) As IntPtr
    End Function
    ''' <summary>
    ''' pDataArray and dataSizeArray go ByRef, so pass the first elements of two parallel arrays:
    ''' addresses and sizes, with uTags entries each.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_InitWriteTLALines")> Public Shared Function IS40_InitWriteTLALines(ByVal hDest As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pPassword As String, ByVal uBitsPerPixel As UInteger, ByVal uStripSize As UInteger, ByVal uFilterType As UInteger, ByVal uPalColors As UInteger, ByVal pPal As IntPtr, ByRef pDataArray As IntPtr, ByRef dataSizeArray As UInteger, ByVal uTags As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadNextTLALine")> Public Shared Function IS40_ReadNextTLALine(ByVal hSingle As IntPtr, ByRef pRow As IntPtr, ByRef puRowIndex As UInteger) As Boolean
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadTLA")> Public Shared Function IS40_ReadTLA(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal pPassword As String, ByVal uBytesPerPixel As UInteger, ByVal pPal As IntPtr, ByVal uFlags As UInteger) As IntPtr
    End Function
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteNextTLALine")> Public Shared Function IS40_WriteNextTLALine(ByVal hSingle As IntPtr, ByVal pRow As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' Same parallel-array convention as IS40_InitWriteTLALines; the UInteger result is returned as
    ''' is.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteTLA")> Public Shared Function IS40_WriteTLA(ByVal hDest As IntPtr, ByVal pImage As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uBitsPerPixel As UInteger, ByVal uRowStride As UInteger, ByVal uStripSize As UInteger, ByVal uFilterType As UInteger, ByVal uPalColors As UInteger, ByVal pPal As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal pPassword As String, ByRef pDataArray As IntPtr, ByRef dataSizeArray As UInteger, ByVal uTags As UInteger, ByVal uFlags As UInteger) As UInteger
    End Function

    '-- ENTERING IMGSOURCE39.H(WBMP.C):
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_GetWBMPDims")> Public Shared Function IS40_GetWBMPDims(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal uFlags As UInteger) As Boolean
    End Function
    ''' <summary>
    ''' pPal comes before uBitsPerPixel here, an order that differs from the other readers.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_ReadWBMP")> Public Shared Function IS40_ReadWBMP(ByVal hSource As IntPtr, ByRef puWidth As UInteger, ByRef puHeight As UInteger, ByVal pPal As IntPtr, ByVal uBitsPerPixel As UInteger, ByVal uFlags As UInteger) As IntPtr
    End Function
    ''' <summary>
    ''' There is no palette or bit-depth parameter. The image is addressed by pImg and uRowStride.
    ''' </summary>
    <DllImport("_ISource40.dll", EntryPoint:="_IS40_WriteWBMP")> Public Shared Function IS40_WriteWBMP(ByVal hDest As IntPtr, ByVal pImg As IntPtr, ByVal uWidth As UInteger, ByVal uHeight As UInteger, ByVal uRowStride As UInteger, ByVal uFlags As UInteger) As UInteger
    End Function

    '== Structures

    Structure ISDPIStruct
        ''' <summary>
        ''' ISDPIStruct is three UIntegers laid out in order, 12 bytes in all.
        ''' </summary>
        Dim uDPIX As UInteger
        Dim uDPIY As UInteger
        Dim uDPIUnits As UInteger
    End Structure

    ' Uses double DPI values.
    Structure IS4DPIStruct
        ''' <summary>
        ''' The doubles sit at offsets 0 and 8 and uDPIUnits at 16, and padding brings the structure
        ''' to 24 bytes.
        ''' </summary>
        Dim uDPIX As Double
        Dim uDPIY As Double
        Dim uDPIUnits As UInteger
    End Structure

    ''' <summary>
    ''' Sequential layout: 24 bytes in a 32-bit process, and 40 bytes in a 64-bit one, where padding
    ''' aligns the IntPtr fields to 8 bytes.
    ''' </summary>
    Structure ISIconStruct
        Dim index As UInteger
        Dim hDIBXOR As IntPtr
        Dim hDIBAND As IntPtr
        Dim width As UInteger
        Dim height As UInteger
        Dim bitDepth As UInteger
    End Structure

    ' GIF frame information
    Structure ISGFStruct
        ''' <summary>
        ''' Dim fields in a Structure are Public. palette is a managed array reference, not an
        ''' inline block of RGBQUADs.
        ''' </summary>
        Dim index As UInteger    ' 1-based internal frame index
        Dim imageType As UInteger
        Dim hImage As IntPtr
        Dim width As UInteger    ' GIF image can be smaller than screen.
        Dim height As UInteger
        Dim xpos As UInteger
        Dim ypos As UInteger
        Dim ticks As UInteger    ' ms delay for next frame to display
        Dim disposalMethod As UInteger
        Dim inputFlag As UInteger
        Dim palType As UInteger  ' Local/ Global.
        Dim clrTransIndex As UInteger
        Public palette() As imgsource.RGBQUAD
    End Structure

    ' As above, for Multi-frame GIF writing, reading
    Structure ISGFStructEx
        ''' <summary>
        ''' clrTransIndex is a signed Integer here, so a negative value such as -1 fits, which the
        ''' UInteger field in ISGFStruct cannot hold.
        ''' </summary>
        Dim index As UInteger    ' 1-based internal frame index
        Dim imageType As UInteger
        Dim hImage As IntPtr
        Dim width As UInteger        ' GIF image can be smaller than screen.
        Dim height As UInteger
        Dim xpos As UInteger
        Dim ypos As UInteger
        Dim ticks As UInteger            ' ms delay for next frame to display
        Dim disposalMethod As UInteger
        Dim inputFlag As UInteger
        Dim palType As UInteger          ' Local/ Global.
        Dim clrTransIndex As Integer
        Dim bIsInterlaced As Boolean
        Public palette() As imgsource.RGBQUAD
    End Structure

    ' Global values applied to a whole GIF multiframe set
    Structure ISGGStruct
        ''' <summary>
        ''' trans is signed, so -1 can be stored. palette is again a managed array reference.
        ''' </summary>
        Dim imageCount As UInteger   ' Number of internal frames in GIF
        Dim width As UInteger
        Dim height As UInteger
        Dim loopCount As UInteger
        Dim backGround As UInteger
        Dim trans As Integer    ' global transparency index
        Public palette() As imgsource.RGBQUAD

    End Structure

    ' Information collected by IS40_GetPSDThumbnail
    Structure ISPSDThumbnailInfo
        ''' <summary>
        ''' Seven Integers and two Shorts make 32 bytes. This matches the pointer
        ''' IS40_GetPSDThumbnail receives.
        ''' </summary>
        Dim colorOrder As Integer
        Dim format As Integer
        Dim width As Integer
        Dim height As Integer
        Dim widthbytes As Integer
        Dim size As Integer
        Dim csize As Integer
        Dim bitspixel As Short
        Dim planes As Short
    End Structure

    ''' <summary>
    ''' Two doubles, 16 bytes.
    ''' </summary>
    Structure XYdouble
        Dim x As Double
        Dim y As Double
    End Structure

    ' Rect structure for passing to DLLs that take a RECT* or LPRECT parameter
    Structure Rect
        ''' <summary>
        ''' Four 32-bit Integers in left, top, right, bottom order, 16 bytes, the same layout as a
        ''' Win32 RECT.
        ''' </summary>
        Dim left As Integer
        Dim top As Integer
        Dim right As Integer
        Dim bottom As Integer
    End Structure

    Structure RGBQUAD
        ''' <summary>
        ''' Blue, green, red, then reserved, one byte each. Read as a little-endian 32-bit value,
        ''' pure red is &amp;H00FF0000.
        ''' </summary>
        Dim rgbBlue As Byte
        Dim rgbGreen As Byte
        Dim rgbRed As Byte
        Dim rgbReserved As Byte
    End Structure

    Structure BITMAPINFOHEADER
        ''' <summary>
        ''' 40 bytes in Windows order. The fields are Private, so code outside the structure cannot
        ''' set them, and a value created in Visual Basic starts all zero.
        ''' </summary>
        Private biSize As UInteger
        Private biWidth As Integer
        Private biHeight As Integer
        Private biPlanes As UShort
        Private biBitCount As UShort
        Private biCompression As UInteger
        Private biSizeImage As UInteger
        Private biXPelsPerMeter As Integer
        Private biYPelsPerMeter As Integer
        Private biClrUsed As UInteger
        Private biClrImportant As UInteger
    End Structure

    ' LOGFONT for text drawing
    Structure LOGFONT
        ''' <summary>
        ''' 28 bytes of numeric fields come before the face name. The fields are Private, so values
        ''' reach them only through marshaling.
        ''' </summary>
        Private lfHeight As Integer
        Private lfWidth As Integer
        Private lfEscapement As Integer
        Private lfOrientation As Integer
        Private lfWeight As Integer
        Private lfItalic As Byte
        Private lfUnderline As Byte
        Private lfStrikeOut As Byte
        Private lfCharSet As Byte
        Private lfOutPrecision As Byte
        Private lfClipPrecision As Byte
        Private lfQuality As Byte
        Private lfPitchAndFamily As Byte
        ''' <summary>
        ''' ByValTStr with SizeConst 32 puts an inline 32-character buffer in the native structure:
        ''' at most 31 characters plus a null. The structure's default ANSI character set makes it
        ''' one byte per character, giving 60 bytes in total.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Private lfFaceName As String
    End Structure

End Class
End Namespace
