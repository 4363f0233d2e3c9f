' A user control that shows one picture file as a captioned thumbnail with a check box, grades the
' picture's pixel count into three quality levels, and forwards the inner controls' mouse and
' check events with the file path and image key. InitProperties is the entry point. It records the
' file, then either builds a thumbnail with CreateThumb or reuses PNG bytes from the shared
' ShowPictures._memTable cache through readFromStream, and sets the caption and change time.
' Resolution stores the size, picks the grade and fills the tooltip; call Resolutions first to
' change its thresholds. The paint handler draws a selection tint, a check icon and a yellow dot
' for minimal quality, driven by bDrawRectangele, NumOfDrawV and bQuality.
#Region "Imports"


Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32

#End Region

<Serializable()> _
Public Class UcPictureCheckBox
    Inherits System.Windows.Forms.UserControl

    Dim m_lstNumOfPages As New SortedList(Of String, Integer)
    ''' <summary>
    ''' When True, the paint handler marks minimal-quality pictures with a yellow dot.
    ''' </summary>
    Dim m_bQuality As Boolean
    Dim dPer As Double
    ''' <summary>
    ''' Last write time of the file, set by InitProperties and read through ChangeTime.
    ''' </summary>
    Private m_dtChangeTime As Date
    ''' <summary>
    ''' Holds a Quality value from 1 to 3 chosen by Resolution; it is 0 until a grade is set, and
    ''' the PSD path leaves it unchanged.
    ''' </summary>
    Dim m_iQuality As Integer
    ''' <summary>
    ''' Path of the current picture; it is also the key into ShowPictures._memTable and the path
    ''' sent with every raised event.
    ''' </summary>
    Public sImagePath As String
    'Declarations
    Private iImageKey As Integer
    Private fiImage As FileInfo
    ''' <summary>
    ''' Dots-per-inch values used by Resolution's thresholds; change them through Resolutions.
    ''' </summary>
    Private iOptimalResolution As Integer = 300
    Private iMinimumResolution As Integer = 150
    ''' <summary>
    ''' Pixel size of the source picture, not of the thumbnail; read through sSize.
    ''' </summary>
    Private iWidth As Integer
    Private iHeight As Integer
    Private bDrawV As Boolean = False
    ''' <summary>
    ''' Nonzero means the check icon is drawn; Drawv reads it.
    ''' </summary>
    Dim iNumOfDrawV As Integer = 0

    '1- Optimal Resolution
    '2- Normal Resolution
    '3- Low Resolution
    Enum Quality
        optimal = 1
        normal = 2
        minimal = 3
    End Enum
    ''' <summary>
    ''' Property id that GetThumbnail looks for in the image's property list.
    ''' </summary>
    Const THUMBNAIL_DATA As Integer = 20507

    ''' <summary>
    ''' When True, Paint tints the whole picture dark blue at alpha 60 of 255.
    ''' </summary>
    Private m_bDrawRectangele As Boolean = False
    Private m_bError As Boolean = False

    Dim b1 As Bitmap

    'change resolution default for optimal = 300, for minimum = 150

    Public Sub New()

        ' These styles apply to the user control itself; the overlays are drawn in the inner
        ' PictureBox's Paint handler.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or _
                        ControlStyles.OptimizedDoubleBuffer, True)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Call before InitProperties, which grades the picture (a PSD excepted) with these values.
    ''' </summary>
    Public Sub Resolutions(ByVal opt As Integer, ByVal min As Integer)
        iOptimalResolution = opt
        iMinimumResolution = min
    End Sub


    Public Property lstNumOfPages() As SortedList(Of String, Integer)
        Get
            Return m_lstNumOfPages
        End Get
        Set(ByVal value As SortedList(Of String, Integer))
            m_lstNumOfPages = value
        End Set
    End Property
    ''' <summary>
    ''' The picture's pixel size, kept by Resolution and by CreateThumb's PSD branch.
    ''' </summary>
    Public Property sSize() As Size

        Get
            ' The setter ignores its value, so assigning sSize has no effect.
            Return New Size(iWidth, iHeight)
        End Get

        Set(ByVal value As Size)

        End Set
    End Property

    Public Property NumOfDrawV() As Integer
        Get
            Return iNumOfDrawV
        End Get
        Set(ByVal value As Integer)
            iNumOfDrawV = value
        End Set
    End Property
    ''' <summary>
    ''' Derived from NumOfDrawV: a count of 0 gives False and any other count gives True; the setter
    ''' ignores its value, so set NumOfDrawV instead.
    ''' </summary>
    Public Property Drawv() As Boolean
        Get
            If iNumOfDrawV = 0 Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property bDrawRectangele() As Boolean
        Get
            Return m_bDrawRectangele
        End Get
        Set(ByVal value As Boolean)
            m_bDrawRectangele = value
        End Set
    End Property

    Public Property bError() As Boolean
        Get
            Return m_bError
        End Get
        Set(ByVal value As Boolean)
            m_bError = value
        End Set
    End Property


    Public Property FileImage() As String
        Get
            ' Throws when fiImage is Nothing, which is the case before the first InitProperties
            ' call or FileImage assignment and after OwnDispose.
            Return fiImage.FullName
        End Get
        Set(ByVal value As String)
            fiImage = New System.IO.FileInfo(value)
        End Set


    End Property

    Public Property ImageKey() As Integer
        Get
            Return iImageKey
        End Get
        Set(ByVal value As Integer)
            iImageKey = value
        End Set
    End Property

    ''' <summary>
    ''' Untyped property; the setter stores only Boolean values and ignores anything else, such as
    ''' the string "True".
    ''' </summary>
    Public Property bQuality()
        Get
            Return m_bQuality
        End Get
        Set(ByVal value)
            If TypeOf value Is Boolean Then
                m_bQuality = value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Untyped; the paint handler compares it with Quality.minimal, so store a Quality value here.
    ''' </summary>
    Public Property iQuality
        Get
            Return m_iQuality
        End Get

        Set(ByVal value)
            m_iQuality = value
        End Set
    End Property

    Public Property ChangeTime() As Object
        Get
            Return m_dtChangeTime
        End Get
        Set(ByVal value As Object)
            ' The Object value is converted to Date on assignment; a value that cannot be
            ' converted throws.
            m_dtChangeTime = value
        End Set
    End Property

    Public Sub OwnDispose()
        ' Only drops the FileInfo reference; the picture and the cache entry stay, and FileImage
        ' throws until a new path is set.
        fiImage = Nothing
    End Sub

    ''' <summary>
    ''' Opens the file without validating its image data, records its size, and returns the image
    ''' stored under THUMBNAIL_DATA as a new Image, or Nothing when that id is absent.
    ''' </summary>
    Private Function GetThumbnail(ByVal path As String) As Image
        Dim fs As FileStream = File.OpenRead(path)
        Dim img As Image = Drawing.Image.FromStream(fs, False, False)
        iWidth = img.Width
        iHeight = img.Height
        Dim exifThumbData As Boolean = False
        Dim pItem As System.Drawing.Imaging.PropertyItem
        Dim i As Integer
        ' Checks the id list first, because GetPropertyItem throws for an id the image does not
        ' have.
        For i = 0 To img.PropertyIdList.Length - 1
            If img.PropertyIdList(i) = THUMBNAIL_DATA Then
                exifThumbData = True
            End If
        Next

        If exifThumbData = False Then
            Return Nothing
        End If
        ' The item is read before the source image is disposed, since it belongs to that image.
        pItem = img.GetPropertyItem(THUMBNAIL_DATA)

        fs.Close()
        fs = Nothing
        img.Dispose()
        img = Nothing

        Dim thumbBytes As Byte() = pItem.Value()
        Dim thumbStream As New MemoryStream(thumbBytes.Length)
        thumbStream.Write(thumbBytes, 0, thumbBytes.Length)
        Return Drawing.Image.FromStream(thumbStream)
    End Function

    Private Sub readFromStream()

        ' The indexer assumes the key exists; InitProperties calls this only after ContainsKey has
        ' returned True.
        Dim array As Byte() = ShowPictures._memTable(sImagePath)

        Dim ms As New MemoryStream(array)

        ' A copy, so the image does not depend on the stream closed below.
        Using cached As Image = Image.FromStream(ms)
            Me.PictureBox.Image = New Bitmap(cached)
        End Using

        ms.Close()
        ms.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True once the caption and change time are set. Any exception, such as an unreadable
    ''' file, gives False, and fiImage and sImagePath keep the new path. An unsupported extension is
    ''' not an error: nothing is drawn and True is still returned.
    ''' </summary>
    Public Overloads Function InitProperties(ByVal path As String, Optional ByVal refreshPicture As Boolean = False) As Boolean

        Try
            fiImage = New System.IO.FileInfo(path)
            sImagePath = path
            ' Dropping the cached bytes makes CreateThumb read the file again.
            If refreshPicture Then
                If ShowPictures._memTable.ContainsKey(sImagePath) Then
                    ShowPictures._memTable.Remove(sImagePath)

                End If
            End If

            ' On a cache hit the thumbnail comes from the cache, but the grade and tooltip are
            ' still worked out from this path's own picture.
            If Not ShowPictures._memTable.ContainsKey(sImagePath) Then
                CreateThumb()
            Else
                readFromStream()
                ' Opened without validating the image data, since only the width and height are
                ' needed.
                Using mfile As FileStream = File.OpenRead(sImagePath), img As Image = Drawing.Image.FromStream(mfile, False, False)
                    Resolution(img.Width, img.Height)
                End Using
            End If

            ' The caption is the file name without its last extension: "beach.photo.jpg" gives
            ' "beach.photo".
            Me.lblPicture.Text = fiImage.Name.Substring(0, fiImage.Name.Length - fiImage.Extension.Length)
            m_dtChangeTime = fiImage.LastWriteTime
            InitProperties = True

        Catch ex As Exception
            InitProperties = False
        End Try


    End Function

    Public Sub FillPictureApi()


    End Sub

    Public Function ThumbnailCallback() As Boolean
        Return False
    End Function

    Public Sub myStartingMethod()

    End Sub

    ''' <summary>
    ''' Grades width x height against the pixel count of a 40 by 60 mm area (25.4 mm per inch) at
    ''' each dots-per-inch setting, then sets the tooltip from the source size.
    ''' </summary>
    Private Sub Resolution(ByVal iWidth As Integer, ByVal iHeight As Integer)
        Me.iWidth = iWidth
        Me.iHeight = iHeight

        ' With the defaults 300/150, optimal needs more than about 334,770 pixels (472.4 x
        ' 708.7). Minimal is below about 83,700 (236.2 x 354.3). Anything between is normal.
        If (40 * iOptimalResolution / 2.54) / 10.0 * (60 * iOptimalResolution / 2.54 / 10.0) < iWidth * iHeight Then
            Me.iQuality = Quality.optimal
        ElseIf (40 * iMinimumResolution / 2.54) / 10.0 * (60 * iMinimumResolution / 2.54 / 10.0) > iWidth * iHeight Then


            Me.iQuality = Quality.minimal
        Else

            Me.iQuality = Quality.normal

        End If

        ' Needs fiImage, so InitProperties assigns it before calling CreateThumb or this method.
        PictureBox.ToolTipTitle = fiImage.Name
        PictureBox.ToolTipIconType = DevExpress.Utils.ToolTipIconType.Hand
        PictureBox.ToolTip = iWidth & " X " & iHeight & vbCrLf & fiImage.LastWriteTime

    End Sub


    Public Sub CreateThumb()

        ' Extension tests ignore case. A PSD is decoded through imgsource.ImgSource, the listed
        ' raster types through GDI+, and any other extension leaves the picture and the grade
        ' unchanged.
        If System.IO.Path.GetExtension(sImagePath).ToLower <> ".psd" Then

            Dim resizeImage As System.Drawing.Image = Nothing

            Dim ms As New MemoryStream
            Dim mfile As FileStream = Nothing

            If System.IO.Path.GetExtension(sImagePath).ToLower = ".jpg" Or System.IO.Path.GetExtension(sImagePath).ToLower = ".png" Or System.IO.Path.GetExtension(sImagePath).ToLower = ".tif" Or System.IO.Path.GetExtension(sImagePath).ToLower = ".tiff" Or System.IO.Path.GetExtension(sImagePath).ToLower = ".gif" Or System.IO.Path.GetExtension(sImagePath).ToLower = ".bmp" Or System.IO.Path.GetExtension(sImagePath).ToLower = ".jpeg" Then

                Try

                    Dim callback As Image.GetThumbnailImageAbort = Nothing
                    Dim callbackData As IntPtr = IntPtr.Zero
                    mfile = File.OpenRead(sImagePath)
                    resizeImage = Drawing.Image.FromStream(mfile, False, False)

                    Dim Width = resizeImage.Width
                    Dim Height = resizeImage.Height
                    Resolution(Width, Height)
                    Dim ImageHeight As Integer
                    Dim ImageWidth
                    ImageHeight = PictureBox.Height
                    ImageWidth = PictureBox.Width
                    ' Fits the thumbnail inside the PictureBox and keeps the aspect ratio: for a
                    ' 100 x 100 box, 4000 x 3000 gives 100 x 75 and 3000 x 4000 gives 75 x 100; a
                    ' square picture takes the else branch.
                    If Width > Height Then
                        ImageHeight = Height * ImageWidth / Width
                    Else
                        ImageWidth = (Width * ImageHeight) / (Height)
                    End If

                    ' ImageWidth is untyped, so it is converted to Integer for this call.
                    Dim myThumb As Image = resizeImage.GetThumbnailImage(ImageWidth, ImageHeight, callback, callbackData)

                    ' Saved as PNG so that readFromStream can decode the cached bytes later.
                    myThumb.Save(ms, ImageFormat.Png)


                    Dim arrImage() As Byte = ms.ToArray

                    ' Read from a stream of its own that starts at the first byte and stays open.
                    Me.PictureBox.Image = Drawing.Image.FromStream(New MemoryStream(arrImage))

                    ' Cached under the full path, so any instance that later shows the same path
                    ' reuses these bytes instead of reading the file.
                    ShowPictures._memTable.Add(Me.sImagePath, arrImage)


                    resizeImage.Dispose()
                    myThumb.Dispose()
                    mfile.Close()
                    mfile.Dispose()
                    ms.Close()
                    ms.Flush()


                Catch ex As ExecutionEngineException

                    MsgBox("error" & ex.Message, MsgBoxStyle.Critical)
                Finally
                    ' Also closed when the picture cannot be read.
                    If mfile IsNot Nothing Then mfile.Close()
                End Try

            End If
        Else
            ' Reads the whole image at 3 bytes per pixel, resizes it into a buffer the size of the
            ' box, and turns that into a bitmap. Unlike the other branch, this one neither grades
            ' the picture nor caches bytes, so each InitProperties call decodes the file again.
            Dim imageSource As IntPtr = imgsource.ImgSource.IS40_OpenFileSource(sImagePath)

            Dim iWidth As UInteger = 0
            Dim iHeight As UInteger = 0

            Dim imageData As Integer = CInt(imgsource.ImgSource.IS40_ReadImage(imageSource, iWidth, iHeight, 0, 0))
            imgsource.ImgSource.IS40_CloseSource(imageSource)
            Me.iWidth = iWidth
            Me.iHeight = iHeight

            Dim sourcebytesperline As UInteger = iWidth * 3

            Dim dWidth As UInteger = Me.PictureBox.Width
            Dim dHeight As UInteger = Me.PictureBox.Height
            Dim destbytesperline As UInteger = dWidth * 3
            ' Same aspect fit as the other branch, done in unsigned integer arithmetic.
            If iWidth > iHeight Then
                dHeight = iHeight * dWidth / iWidth
            Else
                dWidth = (iWidth * dHeight) / iHeight
            End If


            ' Each row takes the full box width, so the buffer also holds the portrait case, where
            ' dWidth shrinks.
            Dim pDestData As Integer = imgsource.ImgSource.GlobalAlloc(0, destbytesperline * dHeight)
            imgsource.ImgSource.IS40_ResizeImage(imageData, iWidth, iHeight, sourcebytesperline, pDestData, dWidth, dHeight, destbytesperline, 3, 17, 0)
            ' The source pixels are freed once they are resized; only the destination buffer is
            ' used after this.
            imgsource.ImgSource.GlobalFree(imageData)
            imageData = 0

            Dim palette As New IntPtr
            Dim linebytes As UInteger

            ' In both branches the stride equals destbytesperline, because dWidth shrinks only in
            ' the portrait branch.
            If iWidth > iHeight Then

                linebytes = dWidth * 3
            Else
                ' The row stride that IS40_ResizeImage wrote with.
                linebytes = destbytesperline

            End If
            Dim g As Graphics = Me.PictureBox.CreateGraphics()
            ' A device context from the PictureBox is lent to the conversion and released right
            ' after.
            Dim hBitMap As IntPtr = imgsource.ImgSource.IS40_RGBToHBITMAP(pDestData, dWidth, dHeight, linebytes, palette, g.GetHdc)
            g.ReleaseHdc()
            g.Dispose()

            ' FromHbitmap makes a GDI+ copy, so the RGB buffer and the bitmap handle can both be
            ' freed next.
            Me.PictureBox.Image = Bitmap.FromHbitmap(hBitMap)
            imgsource.ImgSource.GlobalFree(pDestData)
            pDestData = 0
            imgsource.ImgSource.DeleteObject(hBitMap)
            hBitMap = Nothing


        End If
    End Sub

    ''' <summary>
    ''' Overlays are painted in this order: tint, check icon, then quality dot. All sit at the
    ''' top-left corner, so later ones cover earlier ones.
    ''' </summary>
    Private Sub PictureBox_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox.Paint


        If bDrawRectangele = True Then

            Dim Brush As New SolidBrush(Color.FromArgb(60, Color.DarkBlue))
            Dim newRect As New Rectangle(0, 0, PictureBox.Width, PictureBox.Height)

            e.Graphics.FillRectangle(Brush, newRect)
            Brush.Dispose()
        End If

        If Drawv = True Then

            e.Graphics.DrawImage(My.Resources.accept, 0, 0, 20, 20)

        End If
        ' The dot shows only when marking is on and the grade is minimal; a PSD, which is never
        ' graded, keeps whatever grade was last set.
        If m_bQuality = True Then

            If m_iQuality = Quality.minimal Then
                e.Graphics.FillEllipse(Brushes.Yellow, 0, 0, 10, 10)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Each UC event carries sImagePath and iImageKey as they are at the moment it fires.
    ''' </summary>
    Public Delegate Sub UCPictureBoxDelegate(ByVal sender As Object, ByVal e As UCPictureCheckBoxEventArgs)

    Public Event UCMouseClick As UCPictureBoxDelegate
    Public Event UCDoubleClick As UCPictureBoxDelegate
    Public Event UCMouseDown As UCPictureBoxDelegate
    Public Event UCMouseUp As UCPictureBoxDelegate
    Public Event UCMouseMove As UCPictureBoxDelegate
    Public Event UCCheckedChanged As UCPictureBoxDelegate

    ''' <summary>
    ''' The raisers are overridable, so a derived control can intercept an event before the handlers
    ''' see it.
    ''' </summary>
    Protected Overridable Sub OnCheckedChanged(ByVal e As UCPictureCheckBoxEventArgs)

        RaiseEvent UCCheckedChanged(Me, e)
    End Sub
    Protected Overridable Sub OnMouseUped(ByVal e As UCPictureCheckBoxEventArgs)
        RaiseEvent UCMouseUp(Me, e)
    End Sub
    Protected Overridable Sub OnMouseMoveed(ByVal e As UCPictureCheckBoxEventArgs)
        RaiseEvent UCMouseMove(Me, e)
    End Sub
    Protected Overridable Sub OnMouseDowned(ByVal e As UCPictureCheckBoxEventArgs)
        RaiseEvent UCMouseDown(Me, e)
    End Sub
    Protected Overridable Sub OnDoubleClicked(ByVal e As UCPictureCheckBoxEventArgs)
        RaiseEvent UCDoubleClick(Me, e)
    End Sub
    Protected Overridable Sub OnMouseClicked(ByVal e As UCPictureCheckBoxEventArgs)
        RaiseEvent UCMouseClick(Me, e)
    End Sub
    Private Sub PictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox.Click
        Dim X As New UCPictureCheckBoxEventArgs(sImagePath, iImageKey)
        OnMouseClicked(X)

    End Sub


    Private Sub PictureBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox.DoubleClick

        Dim X As New UCPictureCheckBoxEventArgs(sImagePath, iImageKey)
        OnDoubleClicked(X)

    End Sub

    Private Sub PictureBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseDown

        Dim X As New UCPictureCheckBoxEventArgs(sImagePath, iImageKey)
        OnMouseDowned(X)

    End Sub
    Private Sub PictureBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseUp

        Dim X As New UCPictureCheckBoxEventArgs(sImagePath, iImageKey)

        OnMouseUped(X)


    End Sub

    ''' <summary>
    ''' Fires on every mouse move over the picture and builds new event data each time.
    ''' </summary>
    Private Sub PictureBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseMove

        Dim X As New UCPictureCheckBoxEventArgs(sImagePath, iImageKey)

        OnMouseMoveed(X)

    End Sub

    ''' <summary>
    ''' The check box's state is not passed on; handlers get only the path and the key.
    ''' </summary>
    Private Sub ChbPicture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChbPicture.CheckedChanged

        Dim X As New UCPictureCheckBoxEventArgs(sImagePath, iImageKey)
        OnCheckedChanged(X)
    End Sub
    Private Sub PictureBox_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox.ParentChanged

    End Sub

End Class

''' <summary>
''' Event data that names the picture by its path and image key.
''' </summary>
Public Class UCPictureCheckBoxEventArgs
    Inherits EventArgs

    Private ReadOnly sPictureClickedPath As String

    Private ReadOnly iImageKey As Integer

    ''' <summary>
    ''' Declared as String, so the Integer key is converted: a key of 7 reads as "7".
    ''' </summary>
    Public ReadOnly Property ImageKey() As String
        Get
            Return iImageKey
        End Get
    End Property

    Public ReadOnly Property PictureClickedPath() As String
        Get
            Return sPictureClickedPath
        End Get
    End Property

    Public Sub New(ByVal my_sPicturePath As String, ByVal my_ImageKey As Integer)
        sPictureClickedPath = my_sPicturePath
        iImageKey = my_ImageKey
    End Sub
End Class
