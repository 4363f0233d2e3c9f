' Lays out a scrollable grid of UcPictureCheckBox tiles, one per image file, from a folder or from
' a list the caller supplies, and re-raises each tile's mouse and check events as this control's
' own ShowImagesEventArgs events. Loading goes through ShowImages. It creates tiles keyed by a
' running number in sdUcPictures, places them row by row from a shared layout cursor, and
' registers each path in slPicOfName (path to tile key) and slPicOfDate (change time to path).
' Every lookup by path goes through slPicOfName, so the three lists have to change together.
' AddPicture and MovePictures continue or redo the layout from the same cursor fields.
<System.Serializable()> _
Partial Public Class ShowPictures
    Inherits System.Windows.Forms.UserControl

    Public Shared _memTable As New Hashtable

#Region "#Events Delegat"
    ''' <summary>
    ''' lpScrollInfo is passed ByRef so the native call can write its results into the caller's
    ''' structure.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="GetScrollInfo", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function GetScrollInfo(ByVal hWnd As IntPtr, ByVal n As Integer, ByRef lpScrollInfo As ScrollInfoStruct) As Object
        ' Leave function empty - DLLImport attribute forces calls
        ' to be executed by the referenced library, in this case
        ' user32.dll
    End Function

    ''' <summary>
    ''' Mirrors the Win32 SCROLLINFO layout field for field, so the field order and the Integer
    ''' widths must not change. cbSize has to hold the structure's byte size, and fMask selects
    ''' which fields the call fills.
    ''' </summary>
    Structure ScrollInfoStruct
        Public cbSize As Integer
        Public fMask As Integer
        Public nMin As Integer
        Public nMax As Integer
        Public nPage As Integer
        Public nPos As Integer
        Public nTrackPos As Integer
    End Structure

    ''' <summary>
    ''' Matches InvokeChangeLocation's signature so a tile can be moved through Invoke. UCCounter is
    ''' a position in sdUcPictures, not a tile key.
    ''' </summary>
    Delegate Sub SetLoactionDelegate(ByVal UCCounter As Integer, ByVal iWidthUserCtr As Integer, ByVal iHeightUserCtr As Integer)
    ''' <summary>
    ''' Matches the parameterless signature of Refpicgroup.
    ''' </summary>
    Delegate Sub RefpicDelegate()

    Public Event Scroller As ScrollEventHandler

    ''' <summary>
    ''' Standard Win32 message numbers for horizontal and vertical scroll notifications, compared
    ''' against in WndProc.
    ''' </summary>
    Public Const WM_HSCROLL As Integer = &H114
    Public Const WM_VSCROLL As Integer = &H115


    ''' <summary>
    ''' All six tile-facing events share this signature. The handlers in the Tile events region
    ''' build the args from the picture path and the sending tile's Tag.
    ''' </summary>
    Delegate Sub ShowImagesDelegate(ByVal sender As Object, ByVal e As ShowImagesEventArgs)
    Public Event UCMouseMove As ShowImagesDelegate
    Public Event UCDoubleClick As ShowImagesDelegate
    Public Event UCMouseClick As ShowImagesDelegate
    Public Event UCMouseDown As ShowImagesDelegate
    Public Event UcMouseUp As ShowImagesDelegate
    Public Event UCCheckedChanged As ShowImagesDelegate

    ''' <summary>
    ''' Each On method below only raises its matching event, so a derived control can override one
    ''' to intercept or suppress that event.
    ''' </summary>
    Protected Overridable Sub OnCheckedChanged(ByVal e As ShowImagesEventArgs)
        RaiseEvent UCCheckedChanged(Me, e)
    End Sub

    Protected Overridable Sub OnMouseMoved(ByVal e As ShowImagesEventArgs)
        RaiseEvent UCMouseMove(Me, e)
    End Sub
    Protected Overridable Sub OnMouseUped(ByVal e As ShowImagesEventArgs)
        RaiseEvent UcMouseUp(Me, e)
    End Sub
    Protected Overridable Sub OnMouseDoubleClicked(ByVal e As ShowImagesEventArgs)
        RaiseEvent UCDoubleClick(Me, e)
    End Sub
    Protected Overridable Sub OnMouseDowned(ByVal e As ShowImagesEventArgs)
        RaiseEvent UCMouseDown(Me, e)
    End Sub
    Protected Overridable Sub OnMouseClicked(ByVal e As ShowImagesEventArgs)
        RaiseEvent UCMouseClick(Me, e)
    End Sub

#End Region

#Region "Class Vars"
    ''' <summary>
    ''' Maps a tile's change time, wrapped in DateCompare, to its path. SortPictureOfDate reads the
    ''' values in key order, and RemovePicture finds entries by their path value.
    ''' </summary>
    Private slPicOfDate As New SortedList(Of DateCompare, String)
    ''' <summary>
    ''' Maps a path to its tile key in sdUcPictures and is the one index for every lookup by path.
    ''' It must be updated whenever a tile is added, removed or given a new path by a sort.
    ''' </summary>
    Private slPicOfName As New SortedList(Of String, Integer)
    ''' <summary>
    ''' Staging list that AddPicture fills when bMovePictures is False, so SaveTakingOutAddImages
    ''' can add the new tiles to Controls in one AddRange.
    ''' </summary>
    Private slCurPictures As SortedList(Of String, UcPictureCheckBox)
    ''' <summary>
    ''' Maps a tile key to its tile. Keys are handed out in creation order and removals leave gaps,
    ''' so the positional order (Values(i)) is the display order while Keys(i) is the tile's
    ''' identity.
    ''' </summary>
    Private sdUcPictures As New SortedList(Of Integer, UcPictureCheckBox)
    ''' <summary>
    ''' Passed with iMinimumResolution to the Resolutions call of each new tile.
    ''' </summary>
    Private iOptimalResolution As Integer = 300
    Private iMinimumResolution As Integer = 150
    Private bVisibleLabel As Boolean = True
    Private bVisibleCheckBox As Boolean = False
    Private bVisibleQuality As Boolean = True
    Private bVisibleBorderStyle As System.Windows.Forms.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    Private bVisibleToolTip As Boolean = True
    ''' <summary>
    ''' Set to False while MovePictures runs and back to True when it finishes.
    ''' </summary>
    Private bResize As Boolean = True
    ''' <summary>
    ''' While True, MovePictures recomputes iCountPicInPanel from the control size. ShowImages sets
    ''' it to False once a caller passes an explicit per-panel count.
    ''' </summary>
    Private bToDoiCountPicInPanel As Boolean = True
    Private iCountPicInPanel As Integer
    Private iCountCol As Integer
    Private iCountInRow As Integer
    Private iCount As Integer
    ''' <summary>
    ''' Gap in pixels between tiles, both across and down. The load methods reset it to 10, or to 0
    ''' when labels are hidden.
    ''' </summary>
    Private iProfit As Integer = 10
    ''' <summary>
    ''' Tile size in pixels (77 wide and 101 high by default), used both for placement and for each
    ''' tile's Size.
    ''' </summary>
    Private iHeightAll As Integer = 101
    Private iWidthAll As Integer = 77
    Private iWidth As Integer
    Private iHeight As Integer
    ''' <summary>
    ''' Left margin that centres the grid: half of the width left over after fitting whole
    ''' tile-plus-gap columns.
    ''' </summary>
    Private iWidthUserCtrHelp As Integer
    ''' <summary>
    ''' Layout cursor: the position of the next tile. ShowImages, AddPicture, MovePictures and
    ''' RemoveUcpicutres all read or reset it, so AddPicture continues where the last placement
    ''' stopped.
    ''' </summary>
    Private iWidthUserCtr As Integer
    Private iHeightUserCtr As Integer
    ''' <summary>
    ''' Drag state for the rubber-band rectangle. Mouse down sets it and stores the start point in x
    ''' and y; mouse up clears it.
    ''' </summary>
    Private bMove As Boolean = False
    Private x As Integer
    Private y As Integer
#End Region

#Region "GeniralFuncs"
    ''' <summary>
    ''' Releases all tiles through RemoveControl and empties the name and date maps. The layout
    ''' cursor is left as it was.
    ''' </summary>
    Public Sub OwnDispose()
        RemoveControl()
        iCount = 0
        slPicOfDate.Clear()
        slPicOfName.Clear()
    End Sub
    ''' <summary>
    ''' Stores display options that ShowImages and AddPicture apply to tiles they create later.
    ''' Tiles that already exist keep their old settings.
    ''' </summary>
    Public Sub properties(ByVal VisibleLabels As Boolean, ByVal VisibleCheckBoxs As Boolean, ByVal VisibleQualities As Boolean, ByVal VisibleBorderStyleis As System.Windows.Forms.BorderStyle, ByVal VisibleToolTips As Boolean, ByVal OptimalResolution As Integer, ByVal MinimumResolution As Integer)
        bVisibleLabel = VisibleLabels
        bVisibleCheckBox = VisibleCheckBoxs
        bVisibleQuality = VisibleQualities
        bVisibleBorderStyle = VisibleBorderStyleis
        bVisibleToolTip = VisibleToolTips
        iOptimalResolution = OptimalResolution
        iMinimumResolution = MinimumResolution
    End Sub
    ''' <summary>
    ''' Exposes the live path-to-key map itself, so assigning a different list replaces the index
    ''' that every path lookup uses.
    ''' </summary>
    Public Property slPicOfPath() As SortedList(Of String, Integer)
        Get
            Return slPicOfName
        End Get
        Set(ByVal value As SortedList(Of String, Integer))
            slPicOfName = value
        End Set
    End Property
    ''' <summary>
    ''' ShowImages overwrites this with the number of rows needed each time it lays out the grid.
    ''' </summary>
    Public Property CountCol() As Integer
        Get
            Return iCountCol
        End Get
        Set(ByVal value As Integer)
            iCountCol = value
        End Set
    End Property
    ''' <summary>
    ''' ShowImages overwrites this with the number of tiles that fit across the control.
    ''' </summary>
    Public Property CountInRow() As Integer
        Get
            Return iCountInRow
        End Get
        Set(ByVal value As Integer)
            iCountInRow = value
        End Set
    End Property
    Public Property MinResolution() As Integer
        Get
            Return iMinimumResolution
        End Get
        Set(ByVal value As Integer)
            iMinimumResolution = value
        End Set
    End Property
    Public Property MaxResolution() As Integer
        Get
            Return iOptimalResolution
        End Get
        Set(ByVal value As Integer)
            iOptimalResolution = value
        End Set
    End Property
    Public Property Profit() As Integer
        Get
            Return iProfit
        End Get
        Set(ByVal value As Integer)
            iProfit = value
        End Set
    End Property
    ''' <summary>
    ''' ShowImages and MovePictures compute this value unless a caller passed an explicit count to
    ''' ShowImages.
    ''' </summary>
    Public Property CountPicInPanel() As Integer
        Get
            Return iCountPicInPanel
        End Get
        Set(ByVal value As Integer)
            iCountPicInPanel = value
        End Set
    End Property
    Public Property WidthAll() As Integer
        Get
            Return iWidthAll
        End Get
        Set(ByVal value As Integer)
            iWidthAll = value
        End Set
    End Property
    Public Property HeightAll() As Integer
        Get
            Return iHeightAll
        End Get
        Set(ByVal value As Integer)
            iHeightAll = value
        End Set
    End Property
    Public Property VisibleToolTip() As Boolean
        Get
            Return bVisibleToolTip
        End Get
        Set(ByVal value As Boolean)
            bVisibleToolTip = value
        End Set
    End Property
    Public Property VisibleBorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return bVisibleBorderStyle
        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            bVisibleBorderStyle = value
        End Set
    End Property
    Public Property VisibleLabel() As Boolean
        Get
            Return bVisibleLabel
        End Get
        Set(ByVal value As Boolean)
            bVisibleLabel = value
        End Set
    End Property
    Public Property VisibleQuality() As Boolean
        Get
            Return bVisibleQuality
        End Get
        Set(ByVal value As Boolean)
            bVisibleQuality = value
        End Set
    End Property
    Public Property VisibleCheckBox() As Boolean
        Get
            Return bVisibleCheckBox
        End Get
        Set(ByVal value As Boolean)
            bVisibleCheckBox = value
        End Set
    End Property
    ''' <summary>
    ''' Loads every image file directly inside sFullPathThis and replaces whatever was shown. Each
    ''' accepted file gets its enumeration index as its value. ShowImages builds tile k from the
    ''' path whose value is k, so tiles follow GetFiles order, not the sorted path order.
    ''' </summary>
    Sub SaveTakingOutImages(ByVal sFullPathThis As String, ByVal sFullPathLast As String, Optional ByVal isRecursive As Boolean = False)
        Dim sExtension As String = ".png"
        Dim gExtension As String = ".gif"
        Dim jExtension As String = ".jpg"
        Dim bExtension As String = ".bmp"
        Dim tExtension As String = ".tif"
        Dim pExtension As String = ".psd"
        Dim rExtension As String = ".raw"
        ' iCount and the gap are reset before the old tiles are removed, so tile keys restart at
        ' 0.
        iCount = 0
        iProfit = 10
        If bVisibleLabel = False Then
            iProfit = 0
        End If
        Dim di As IO.DirectoryInfo
        Dim oFileInfo As IO.FileInfo
        Dim imagesPaths As SortedList(Of String, Integer)
        Dim iCounterRow As Integer
        Dim sExtensionFile As String

        Try
            ' The old tiles must be gone first, because ShowImages takes each new key from
            ' sdUcPictures.Count and matches it against the path values 0, 1, 2 and so on.
            RemoveControl()
            slPicOfDate = New SortedList(Of DateCompare, String)
            slPicOfName = New SortedList(Of String, Integer)
            imagesPaths = New SortedList(Of String, Integer)
            di = New System.IO.DirectoryInfo(sFullPathThis)
            iCounterRow = 0
            For Each oFileInfo In di.GetFiles
                sExtensionFile = oFileInfo.Extension
                ' The extension test ignores case through ToLower. A file with any other extension
                ' is skipped and does not use up an index.
                Select Case sExtensionFile.ToLower
                    Case jExtension
                        imagesPaths.Add(oFileInfo.FullName, iCounterRow)
                        iCounterRow += 1
                    Case sExtension
                        imagesPaths.Add(oFileInfo.FullName, iCounterRow)
                        iCounterRow += 1
                    Case tExtension
                        imagesPaths.Add(oFileInfo.FullName, iCounterRow)
                        iCounterRow += 1
                    Case bExtension
                        imagesPaths.Add(oFileInfo.FullName, iCounterRow)
                        iCounterRow += 1
                    Case gExtension
                        imagesPaths.Add(oFileInfo.FullName, iCounterRow)
                        iCounterRow += 1
                    Case ".jpeg"
                        imagesPaths.Add(oFileInfo.FullName, iCounterRow)
                        iCounterRow += 1
                    Case pExtension
                        imagesPaths.Add(oFileInfo.FullName, iCounterRow)
                        iCounterRow += 1
                End Select
            Next
            ' Any exception in this block, including a missing folder, is caught and ignored.
            Me.Controls.AddRange(ShowImages(imagesPaths))
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Collects .jpg, .jpeg, .png and .gif files from fullPath into imagesPaths, visiting
    ''' subfolders first when isRecursive is set. Each value is the list's count at the moment of
    ''' adding, so numbering runs 0, 1, 2 across all folders, as ShowImages expects.
    ''' </summary>
    Private Sub AddPath(ByRef imagesPaths As SortedList(Of String, Integer), ByVal fullPath As String, ByVal isRecursive As Boolean)
        Dim dir As IO.DirectoryInfo = New IO.DirectoryInfo(fullPath)
        Dim file As IO.FileInfo
        Dim subDir As IO.DirectoryInfo

        If isRecursive Then
            For Each subDir In dir.GetDirectories
                AddPath(imagesPaths, subDir.FullName, True)
            Next
        End If

        For Each file In dir.GetFiles
            Dim sExtension As String = file.Extension
            If sExtension.ToLower = ".jpg" _
            Or sExtension.ToLower = ".jpeg" _
            Or sExtension.ToLower = ".png" _
            Or sExtension.ToLower = ".gif" Then
                imagesPaths.Add(file.FullName, imagesPaths.Count)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds tiles for the image files in sFullPathThis that are not shown yet, without clearing or
    ''' re-laying the existing ones. New tiles are placed from the current layout cursor, so they
    ''' continue the grid after the last tile.
    ''' </summary>
    Sub SaveTakingOutAddImages(ByVal sFullPathThis As String, ByVal sFullPathLast As String)
        iProfit = 10
        If bVisibleLabel = False Then
            iProfit = 0
        End If
        Dim di As IO.DirectoryInfo
        Dim oFileInfo As IO.FileInfo
        Dim imagesPaths As SortedList(Of String, Integer)
        Dim iCounterRow As Integer
        Dim sExtensionFile As String
        Dim npcArray As UcPictureCheckBox()
        Try
            slCurPictures = New SortedList(Of String, UcPictureCheckBox)
            di = New System.IO.DirectoryInfo(sFullPathThis)
            imagesPaths = New SortedList(Of String, Integer)
            iCounterRow = 0
            bResize = False
            For Each oFileInfo In di.GetFiles
                sExtensionFile = oFileInfo.Extension
                If sExtensionFile.ToLower = ".jpg" _
                Or sExtensionFile.ToLower = ".jpeg" _
                Or sExtensionFile.ToLower = ".png" _
                Or sExtensionFile.ToLower = ".gif" Then
                    ' Paths already in slPicOfName are skipped, so running this again on the same
                    ' folder adds only new files.
                    If Not slPicOfName.ContainsKey(oFileInfo.FullName) Then
                        imagesPaths.Add(oFileInfo.FullName, iCounterRow)
                        iCounterRow += 1
                        ' With bMovePictures False, AddPicture only stages the tile in
                        ' slCurPictures; the tile is added to Controls further down.
                        AddPicture(oFileInfo.FullName, False)
                    End If
                End If
            Next
            ReDim npcArray(sdUcPictures.Count)
            slCurPictures.Values.CopyTo(npcArray, 0)
            Me.Controls.AddRange(npcArray)
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Replaces the shown pictures with the files in dImagesPathList, in the order of its integer
    ''' keys. Missing files and other extensions are skipped. A path listed twice makes the second
    ''' Add throw; the inner Try swallows that without advancing the index, so the indexes stay
    ''' contiguous.
    ''' </summary>
    Public Sub SaveImagesByList(ByVal dImagesPathList As SortedList(Of Integer, String), Optional ByVal iCountPicInPnl As Integer = 0)
        iProfit = 10
        If bVisibleLabel = False Then
            iProfit = 0
        End If
        Dim imagesPaths As SortedList(Of String, Integer)
        Dim iCounterRow As Integer
        Try
            RemoveControl()
            slPicOfDate = New SortedList(Of DateCompare, String)
            slPicOfName = New SortedList(Of String, Integer)
            imagesPaths = New SortedList(Of String, Integer)
            iCounterRow = 0
            For Each sPath As String In dImagesPathList.Values
                Try
                    Dim iFile As New IO.FileInfo(sPath)
                    If iFile.Exists Then
                        Dim sExtensionFile As String = iFile.Extension
                        If sExtensionFile.ToLower = ".jpg" _
                        Or sExtensionFile.ToLower = ".jpeg" _
                        Or sExtensionFile.ToLower = ".png" _
                        Or sExtensionFile.ToLower = ".gif" Then
                            imagesPaths.Add(sPath, iCounterRow)
                            iCounterRow += 1
                        End If
                    End If
                Catch ex As Exception

                End Try
            Next
            ' iCountPicInPnl is passed straight through. A non-zero value fixes the per-panel
            ' count and stops MovePictures from recomputing it.
            Me.Controls.AddRange(ShowImages(imagesPaths, iCountPicInPnl, True))
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates, configures and positions one tile per entry of lstPathes and returns them as an
    ''' array for Controls.AddRange. Tile k takes the path whose value is k, so the values must be
    ''' exactly 0 to Count-1 and sdUcPictures must start empty. Otherwise IndexOfValue returns -1,
    ''' the Keys lookup throws and the catch returns Nothing.
    ''' </summary>
    Public Function ShowImages(ByVal lstPathes As SortedList(Of String, Integer), Optional ByVal iCountPicInPnl As Integer = 0, Optional ByVal bWidth As Boolean = True) As UcPictureCheckBox()
        Try
            Dim npcArray As UcPictureCheckBox()
            If iCountPicInPnl = 0 Then
                ' Estimates how many tiles fit: whole columns times visible rows plus one. Example
                ' with Width 350, Height 300, tile 77x101 and gap 10: 350\87 = 4 columns and
                ' 300\111 = 2 rows, so 4 x 3 = 12.
                iCountPicInPanel = (Me.Width \ (iWidthAll + iProfit)) * ((Me.Height \ (iHeightAll + iProfit)) + 1)
                ' When at least that many pictures are loaded, the estimate is redone with 10 px
                ' less width. In the example 340\87 = 3, which gives 3 x 3 = 9.
                If iCountPicInPanel <= lstPathes.Count Then
                    iCountPicInPanel = ((Me.Width - 10) \ (iWidthAll + iProfit)) * ((Me.Height \ (iHeightAll + iProfit)) + 1)
                End If
            Else
                bToDoiCountPicInPanel = False
                iCountPicInPanel = iCountPicInPnl
            End If
            iWidth = 0
            iHeight = 0
            ' Centring margin. With Width 400 and gap 10: (400-10) Mod 87 = 42, halved to 21, so
            ' the first column starts at x = 21.
            iWidthUserCtrHelp = (Me.Width - iProfit) Mod (iWidthAll + iProfit)
            ' On Integers, / returns a Double that is rounded back to Integer on assignment, with
            ' halves going to the even neighbour, so 45 becomes 22.
            iWidthUserCtrHelp /= 2
            iWidthUserCtr = iWidthUserCtrHelp
            iHeightUserCtr = 0
            ' Tiles per row. For width 400 this is (400+10)\87 = 4, matching the wrap test below:
            ' x runs 21, 108, 195 and 282, and the next tile at 369 would end at 446 > 400. A
            ' control narrower than one tile gives 0, the next division throws and the method
            ' returns Nothing.
            iCountInRow = (Me.Width + iProfit) \ ((iProfit) + iWidthAll)
            ' Rows needed, rounded up: 10 pictures at 4 per row give 2, plus 1 for the remainder,
            ' so 3.
            iCountCol = lstPathes.Count \ iCountInRow
            If (lstPathes.Count Mod iCountInRow) <> 0 Then
                iCountCol += 1
            End If

            For iCounterRow As Integer = 0 To lstPathes.Count - 1
                Me.Cursor = Cursors.WaitCursor
                ' The new key equals the current count, which is also the loop counter when the
                ' list started empty.
                iCount = sdUcPictures.Count
                sdUcPictures.Add(iCount, New UcPictureCheckBox)

                ' RemoveControl detaches exactly these six handlers before disposing a tile, so
                ' any handler added here must also be removed there.
                AddHandler sdUcPictures.Values(iCount).UCMouseClick, AddressOf Pic_Click
                AddHandler sdUcPictures.Values(iCount).UCDoubleClick, AddressOf Picdouble_Click
                AddHandler sdUcPictures.Values(iCount).UCMouseDown, AddressOf Pic_MouseDown
                AddHandler sdUcPictures.Values(iCount).UCMouseUp, AddressOf Picdouble_MouseUp
                AddHandler sdUcPictures.Values(iCount).UCMouseMove, AddressOf Pic_MouseMove
                AddHandler sdUcPictures.Values(iCount).UCCheckedChanged, AddressOf Pic_CheckedChanged

                sdUcPictures.Values(iCount).bQuality = bVisibleQuality
                sdUcPictures.Values(iCount).lblPicture.Visible = bVisibleLabel
                sdUcPictures.Values(iCount).PictureBox.BorderStyle = bVisibleBorderStyle
                sdUcPictures.Values(iCount).ChbPicture.Visible = bVisibleCheckBox


                sdUcPictures.Values(iCount).Location = New Point(iWidthUserCtr, iHeightUserCtr)
                sdUcPictures.Values(iCount).Name = "UcPictureCheckBox" + iCount.ToString

                sdUcPictures.Values(iCount).Size = New Size(iWidthAll, iHeightAll)

                ' A tile whose InitProperties fails is hidden and skipped. It keeps its key and
                ' stays in sdUcPictures, but the cursor does not advance and its path never enters
                ' slPicOfName or slPicOfDate.
                If sdUcPictures.Values(iCount).InitProperties(lstPathes.Keys(lstPathes.IndexOfValue(iCount)), False) = False Then
                    sdUcPictures.Values(iCount).Visible = False
                    Continue For
                End If
                sdUcPictures.Values(iCount).Resolutions(iOptimalResolution, iMinimumResolution)
                sdUcPictures.Values(iCount).ImageKey() = iCount
                sdUcPictures.Values(iCount).PictureBox.ShowToolTips = bVisibleToolTip
                sdUcPictures.Values(iCount).SendToBack()

                iWidthUserCtr += iWidthAll + iProfit
                ' Starts a new row when the next tile would pass the right edge.
                If (iWidthUserCtr + iWidthAll) > Me.Width Then
                    iWidthUserCtr = iWidthUserCtrHelp
                    iHeightUserCtr += iHeightAll + iProfit

                End If
                ' Both maps are filled only after the tile has loaded, so only tiles that
                ' initialised can be found by path.
                slPicOfDate.Add(New DateCompare(CDate(sdUcPictures.Values(iCount).ChangeTime)), lstPathes.Keys(lstPathes.IndexOfValue(iCount)))
                slPicOfName.Add(lstPathes.Keys(lstPathes.IndexOfValue(iCount)), iCount)


            Next
            Me.Cursor = Cursors.Default
            ' Sets the control's own height to cover all rows. With 10 pictures in the width-400
            ' example the last row starts at y = 222, so Height = 222 + 101 + 10 = 333.
            Me.Height = iHeightUserCtr + iHeightAll + iProfit
            ReDim npcArray(sdUcPictures.Count)
            sdUcPictures.Values.CopyTo(npcArray, 0)
            Return npcArray
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Creates one tile for sPath at the layout cursor and registers it in both maps. With
    ''' bMovePictures True the tile joins Controls at once and MovePictures re-lays the whole grid.
    ''' With False the tile is only staged in slCurPictures for the caller to add.
    ''' </summary>
    Public Sub AddPicture(ByVal sPath As String, Optional ByVal bMovePictures As Boolean = True)
        Try
            ' Looks for a free key from iCount, stepping past at most two used keys, since the
            ' loop bounds are fixed on entry. Example: after ShowImages created keys 0 to 4,
            ' iCount is 4; key 4 is taken, so iCount becomes 5, which is free.
            For iCounter As Integer = iCount To iCount + 1
                If Not sdUcPictures.ContainsKey(iCount) Then
                    Exit For
                End If
                iCount += 1
            Next
            sdUcPictures.Add(iCount, New UcPictureCheckBox)

            AddHandler sdUcPictures(iCount).UCMouseClick, AddressOf Pic_Click
            AddHandler sdUcPictures(iCount).UCDoubleClick, AddressOf Picdouble_Click
            AddHandler sdUcPictures(iCount).UCMouseDown, AddressOf Pic_MouseDown
            AddHandler sdUcPictures(iCount).UCMouseUp, AddressOf Picdouble_MouseUp
            AddHandler sdUcPictures(iCount).UCMouseMove, AddressOf Pic_MouseMove
            AddHandler sdUcPictures(iCount).UCCheckedChanged, AddressOf Pic_CheckedChanged

            sdUcPictures(iCount).bQuality = bVisibleQuality
            sdUcPictures(iCount).lblPicture.Visible = bVisibleLabel
            sdUcPictures(iCount).PictureBox.BorderStyle = bVisibleBorderStyle
            sdUcPictures(iCount).ChbPicture.Visible = bVisibleCheckBox


            ' The cursor counts from the grid's top, so the first tile's current Y is added to put
            ' the new tile in the same frame as the others. If the new tile is the only one,
            ' Values(0) is that tile, still at Y 0.
            sdUcPictures(iCount).Location = New Point(iWidthUserCtr, iHeightUserCtr + sdUcPictures.Values(0).Location.Y)
            sdUcPictures(iCount).Name = "UcPictureCheckBox" + iCount.ToString

            sdUcPictures(iCount).Size = New Size(iWidthAll, iHeightAll)

            sdUcPictures(iCount).InitProperties(sPath, False)
            sdUcPictures(iCount).Resolutions(iOptimalResolution, iMinimumResolution)
            sdUcPictures(iCount).ImageKey() = iCount
            sdUcPictures(iCount).PictureBox.ShowToolTips = bVisibleToolTip
            sdUcPictures(iCount).SendToBack()

            iWidthUserCtr += iWidthAll + iProfit
            If (iWidthUserCtr + iWidthAll) > Me.Width Then
                iWidthUserCtr = iWidthUserCtrHelp
                iHeightUserCtr += iHeightAll + iProfit
            End If
            ' If sPath is already registered, the Add to slPicOfName throws after the tile was
            ' created. The exception is swallowed, and the tile is added neither to Controls nor
            ' to the staging list.
            slPicOfDate.Add(New DateCompare(CDate(sdUcPictures(iCount).ChangeTime)), sPath)
            slPicOfName.Add(sPath, iCount)

            If bMovePictures Then
                Me.Controls.Add(sdUcPictures(iCount))
                MovePictures()
            Else
                slCurPictures.Add(sPath, sdUcPictures(iCount))
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Re-lays every tile in display order (the positional order of sdUcPictures) after tiles were
    ''' added or removed.
    ''' </summary>
    Sub MovePictures()
        bResize = False
        Try
            ' Recomputes the per-panel estimate with the same formula ShowImages uses, unless a
            ' caller fixed the count.
            If bToDoiCountPicInPanel = True Then
                iCountPicInPanel = (Me.Width \ (iWidthAll + iProfit)) * ((Me.Height \ (iHeightAll + iProfit)) + 1)
            End If
            ' Local copy of the centring margin. The field of the same name is not updated here,
            ' so AddPicture still wraps to the margin from the last ShowImages or
            ' RemoveUcpicutres.
            Dim iWidthUserCtrHelp As Integer = (Me.Width - iProfit) Mod (iWidthAll + iProfit)
            iWidthUserCtrHelp /= 2
            iWidthUserCtr = iWidthUserCtrHelp
            iHeightUserCtr = 0
            ' Starts from the smallest tile Y instead of 0, so a grid whose tiles sit above the
            ' client origin, as after scrolling, is re-laid from the same top.
            For Each pic As UcPictureCheckBox In sdUcPictures.Values
                If pic.Location.Y < iHeightUserCtr Then
                    iHeightUserCtr = pic.Location.Y
                End If
            Next
            Dim pt As New Point
            For iCounter As Integer = 0 To sdUcPictures.Count - 1
                ' A failure on one tile is ignored and the loop goes on with the next.
                Try
                    pt.X = iWidthUserCtr
                    pt.Y = iHeightUserCtr
                    sdUcPictures.Values(iCounter).Location = pt
                    iWidthUserCtr += iWidthAll + iProfit
                    ' Here a row ends when the next tile would end at or beyond the right edge.
                    If (iWidthUserCtr + iWidthAll) >= Me.Width Then
                        iWidthUserCtr = iWidthUserCtrHelp
                        iHeightUserCtr += iHeightAll + iProfit
                    End If
                Catch ex As Exception

                End Try
            Next
            Me.Refresh()
            Me.Invalidate()
        Catch ex As Exception

        End Try
        bResize = True
    End Sub
    ''' <summary>
    ''' Moves the tile at position UCCounter in sdUcPictures, which is a position, not a key.
    ''' </summary>
    Sub InvokeChangeLocation(ByVal UCCounter As Integer, ByVal iWidthUserCtr As Integer, ByVal iHeightUserCtr As Integer)
        sdUcPictures.Values(UCCounter).Location = New Point(iWidthUserCtr, iHeightUserCtr)
    End Sub
    ''' <summary>
    ''' Returns the tile's sSize for a registered path. For an unknown path, Nothing becomes an
    ''' empty Size of (0, 0).
    ''' </summary>
    Public Function ReturnSizeOfPicture(ByVal sPath As String) As Size
        If slPicOfName.ContainsKey(sPath) Then
            Return sdUcPictures(slPicOfName(sPath)).sSize
        Else
            Return Nothing
        End If
    End Function
    Public Sub HideScroll()
        Me.VScroll = False
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Counts every tile, including hidden ones that failed to load in ShowImages. The function has
    ''' no declared type, so the count comes back as Object.
    ''' </summary>
    Public Function ReturnCountPic()
        Return sdUcPictures.Count
    End Function
    Private Sub Refpicgroup()
        Me.Refresh()
    End Sub
    Public Sub FillAPIImageInAllControls()
        For Each PIC As UcPictureCheckBox In sdUcPictures.Values
            PIC.FillPictureApi()

        Next
    End Sub
    Public Sub CheckedAllPictures()
        For Each Pic As UcPictureCheckBox In sdUcPictures.Values
            Pic.ChbPicture.Checked = True
        Next

    End Sub
    ''' <summary>
    ''' Width of the first tile's picture box, standing for the size all tiles share. Returns -1
    ''' when there are no tiles, because Values(0) then throws.
    ''' </summary>
    Public Function ReturnSizePic() As Integer
        Try
            ReturnSizePic = sdUcPictures.Values(0).PictureBox.Width
        Catch ex As Exception
            Return -1
        End Try

    End Function
    ''' <summary>
    ''' The path must be registered. For an unknown path the slPicOfName lookup throws, and nothing
    ''' here catches it.
    ''' </summary>
    Public Function ReturnErrorPic(ByVal sPath As String) As Boolean

        Return sdUcPictures(slPicOfName(sPath)).bError

    End Function
    ''' <summary>
    ''' Reloads the tile showing sPath, passing True as the second InitProperties argument. The path
    ''' must be registered, as in ReturnErrorPic.
    ''' </summary>
    Public Sub RefreshPicture(ByVal sPath As String)

        sdUcPictures(slPicOfName(sPath)).InitProperties(sPath, True)
    End Sub
    ''' <summary>
    ''' Resets the tile list, both maps and the layout cursor to the start of a fresh grid. Child
    ''' controls in Me.Controls are not removed or disposed here; RemoveControl does that.
    ''' </summary>
    Public Sub RemoveUcpicutres()
        sdUcPictures = New SortedList(Of Integer, UcPictureCheckBox)
        slPicOfName = New SortedList(Of String, Integer)
        slPicOfDate = New SortedList(Of DateCompare, String)
        iWidth = 0
        iHeight = 0
        iWidthUserCtrHelp = (Me.Width - iProfit) Mod (iWidthAll + iProfit)
        iWidthUserCtrHelp /= 2
        iWidthUserCtr = iWidthUserCtrHelp
        iHeightUserCtr = 0
    End Sub
    ''' <summary>
    ''' Detaches every child control, unhooks the six tile handlers, disposes each tile, then
    ''' disposes and clears sdUcPictures. The children are copied out first because Controls is
    ''' cleared before the loop.
    ''' </summary>
    Public Sub RemoveControl()
        Dim npcArray As UcPictureCheckBox()
        Dim pic As UcPictureCheckBox
        Dim Key As String
        Try
            ' ReDim gives Controls.Count + 1 slots. The last slot stays Nothing, and the IsNot
            ' Nothing test skips it.
            ReDim npcArray(Me.Controls.Count)
            Me.Controls.CopyTo(npcArray, 0)
            Me.Controls.Clear()

            For Each pic In npcArray
                If pic IsNot Nothing Then
                    'RemoveHandler on the class of thoes events
                    RemoveHandler pic.UCMouseClick, AddressOf Pic_Click
                    RemoveHandler pic.UCDoubleClick, AddressOf Picdouble_Click
                    RemoveHandler pic.UCMouseDown, AddressOf Pic_MouseDown
                    RemoveHandler pic.UCMouseUp, AddressOf Picdouble_MouseUp
                    RemoveHandler pic.UCMouseMove, AddressOf Pic_MouseMove
                    RemoveHandler pic.UCCheckedChanged, AddressOf Pic_CheckedChanged


                    'remove onwn funcs
                    pic.OwnDispose()
                    pic.Dispose()
                    pic = Nothing
                End If
            Next
            npcArray = Nothing
            ' This also disposes tiles that never reached Controls, such as staged ones.
            For Each Key In sdUcPictures.Keys
                If sdUcPictures(Key) IsNot Nothing Then
                    sdUcPictures(Key).Dispose()
                End If
            Next
            sdUcPictures.Clear()
            ' The forced collection makes this call block until pending finalizers have run.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Removes every tile whose iQuality is Quality.minimal and returns their paths as Object. The
    ''' paths are gathered first because RemovePicture changes sdUcPictures, which would break a For
    ''' Each over its values. The grid is then re-laid once, not after each removal.
    ''' </summary>
    Public Function RemovePictureOfLOwQuilty()
        Dim piclstLow As New List(Of String)
        Try
            For Each pic As UcPictureCheckBox In sdUcPictures.Values
                If pic.iQuality = UcPictureCheckBox.Quality.minimal Then
                    piclstLow.Add(pic.FileImage)
                End If
            Next
            For Each str As String In piclstLow
                RemovePicture(str, False)
            Next
        Catch ex As Exception

        End Try
        MovePictures()
        Return piclstLow
    End Function
    ''' <summary>
    ''' Removes the tile for sPath from Controls, disposes it and drops it from all three lists,
    ''' keeping the vertical scroll position. Nothing happens when the path is unknown or when the
    ''' mapped tile shows another path.
    ''' </summary>
    Public Sub RemovePicture(ByVal sPath As String, Optional ByVal bMovePicture As Boolean = True)
        Try
            Dim iOldCounter As Integer = Me.VerticalScroll.Value
            If slPicOfName.Keys.Contains(sPath) Then
                Dim iCountImage As Integer = slPicOfName(sPath)
                If sdUcPictures(iCountImage).sImagePath = sPath Then
                    Me.Controls.Remove(sdUcPictures(iCountImage))
                    sdUcPictures(iCountImage).Dispose()
                    ' Order matters here: sdUcPictures.Remove reads slPicOfName(sPath), so the
                    ' name entry has to be removed last.
                    slPicOfDate.RemoveAt(slPicOfDate.IndexOfValue(sPath))
                    sdUcPictures.Remove(slPicOfName(sPath))
                    slPicOfName.Remove(sPath)
                    ' Puts back the scroll offset saved before the control was removed.
                    Me.VerticalScroll.Value = iOldCounter
                    ' RemovePictureOfLOwQuilty passes False here and re-lays once after the whole
                    ' batch.
                    If bMovePicture Then
                        MovePictures()
                        Me.Refresh()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reorders the pictures by file name with ns.NumericComparer instead of the map's default key
    ''' order. The new order lives only in the tile positions, because slPicOfName is rebuilt as a
    ''' SortedList that enumerates in its own key order.
    ''' </summary>
    Public Sub SortPictureOfName()
        Try
            ' With no pictures the array is empty (upper bound -1) and the loop does nothing.
            Dim Filesnames(slPicOfName.Count - 1) As String
            slPicOfName.Keys.CopyTo(Filesnames, 0)
            Dim oComparer As New ns.NumericComparer()
            Array.Sort(Filesnames, oComparer)
            slPicOfName = New SortedList(Of String, Integer)
            For iCounter As Integer = 0 To Filesnames.Length - 1
                ' Sorting reuses tiles in place: the tile at position i gets the i-th name, so
                ' only pictures move, not controls. The stored value is the tile's key, so gaps in
                ' the keys are handled.
                sdUcPictures.Values(iCounter).InitProperties(Filesnames(iCounter), False)
                slPicOfName.Add(Filesnames(iCounter), sdUcPictures.Keys(iCounter))
            Next
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reorders the pictures in the key order of slPicOfDate, whose DateCompare keys come from each
    ''' tile's change time. slPicOfDate itself is not changed, so repeated calls give the same
    ''' order.
    ''' </summary>
    Public Sub SortPictureOfDate()
        Try
            slPicOfName = New SortedList(Of String, Integer)
            ' Same in-place reuse in date order, also storing the tile's real key.
            For iCounter As Integer = 0 To slPicOfDate.Count - 1
                sdUcPictures.Values(iCounter).InitProperties(slPicOfDate.Values(iCounter), False)
                slPicOfName.Add(slPicOfDate.Values(iCounter), sdUcPictures.Keys(iCounter))
            Next
            Me.Refresh()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' For an unknown path, Nothing converts to False, so an unregistered path reads the same as an
    ''' unchecked one.
    ''' </summary>
    Public Function IsCheked(ByVal sPath As String) As Boolean
        If (slPicOfName.ContainsKey(sPath)) Then
            If sdUcPictures(slPicOfName(sPath)).ChbPicture.Checked Then
                Return True
            Else
                Return False
            End If
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Unknown paths are ignored, both here and in UnChekePicture.
    ''' </summary>
    Public Sub ChekePicture(ByVal sPath As String)
        Try
            If (slPicOfName.ContainsKey(sPath)) Then
                sdUcPictures(slPicOfName(sPath)).ChbPicture.Checked = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub UnChekePicture(ByVal sPath As String)
        Try
            If (slPicOfName.ContainsKey(sPath)) Then
                sdUcPictures(slPicOfName(sPath)).ChbPicture.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub UnCheckedAllPictures()
        For Each Pic As UcPictureCheckBox In sdUcPictures.Values
            Pic.ChbPicture.Checked = False
        Next
    End Sub
    ''' <summary>
    ''' Paths come from each tile's FileImage in display order. Hidden tiles are included if they
    ''' are checked.
    ''' </summary>
    Public Function GetPathesAsCheked() As List(Of String)
        Dim checkedPaths As New List(Of String)
        For Each pic As UcPictureCheckBox In sdUcPictures.Values
            If pic.ChbPicture.Checked = True Then
                checkedPaths.Add(pic.FileImage)
            End If
        Next
        Return checkedPaths
    End Function
    ''' <summary>
    ''' With no tiles the result is an empty array, since the upper bound is -1.
    ''' </summary>
    Public Function GetListOfPictures() As String()
        Dim npcArray(sdUcPictures.Count - 1) As String
        For i As Integer = 0 To sdUcPictures.Count - 1
            npcArray(i) = sdUcPictures.Values(i).FileImage
        Next
        Return npcArray
    End Function
#End Region

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region " Q- Travka Start @ "
    ''' <summary>
    ''' Joins the tile's page keys into a comma-separated list, leaving out "cover", which only sets
    ''' bCover. Example: keys cover, 3 and 7 give "3, 7" with bCover and bPages True. An unknown
    ''' path returns Nothing; "cover" alone or no keys give an empty string. The flags are only ever
    ''' set to True, so callers must pass them in as False.
    ''' </summary>
    Public Function ReturnNumOfPages(ByVal sPath As String, Optional ByRef bCover As Boolean = False, Optional ByRef bPages As Boolean = False) As String
        Dim _Text As String = Nothing
        If slPicOfName.ContainsKey(sPath) Then
            _Text = ""
            For Each sNumOfPage As String In sdUcPictures(slPicOfName(sPath)).lstNumOfPages.Keys
                If sNumOfPage = "cover" Then
                    bCover = True
                Else
                    If _Text = "" Then
                        _Text = sNumOfPage
                    Else
                        _Text = _Text & ", " & sNumOfPage
                    End If
                End If
            Next
            If _Text <> "" Then
                bPages = True
            End If
            Return _Text
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the NumOfDrawV of the tile for sPath, or -1 when the path is not registered.
    ''' </summary>
    Public Function NumDrawOfV(ByVal sPath As String) As Integer
        If slPicOfName.ContainsKey(sPath) Then
            Return sdUcPictures(slPicOfName(sPath)).NumOfDrawV
        Else
            Return -1

        End If
    End Function

    ''' <summary>
    ''' Adds one to the tile's NumOfDrawV (bDrawV True) or takes one off (False). When sNumOfPage is
    ''' given, it also counts that page in lstNumOfPages. A page entry is created at 1 and removed
    ''' when it drops to 0, so ReturnNumOfPages lists only pages with a count. Errors are shown in a
    ''' message box rather than thrown.
    ''' </summary>
    Public Sub DrawV(ByVal sPath As String, ByVal bDrawV As Boolean, Optional ByRef isDraw As Boolean = False, Optional ByVal sNumOfPage As String = Nothing)
        Try
            If slPicOfName.ContainsKey(sPath) Then
                If bDrawV Then
                    sdUcPictures(slPicOfName(sPath)).NumOfDrawV += 1
                    If sNumOfPage IsNot Nothing Then
                        If Not sdUcPictures(slPicOfName(sPath)).lstNumOfPages.ContainsKey(sNumOfPage) Then
                            sdUcPictures(slPicOfName(sPath)).lstNumOfPages.Add(sNumOfPage, 1)
                        Else
                            sdUcPictures(slPicOfName(sPath)).lstNumOfPages(sNumOfPage) += 1
                        End If
                    End If
                Else
                    If sdUcPictures.ContainsKey(slPicOfName(sPath)) Then
                        sdUcPictures(slPicOfName(sPath)).NumOfDrawV -= 1
                        If sNumOfPage IsNot Nothing Then
                            ' Taking off a page that has no entry leaves lstNumOfPages unchanged,
                            ' but NumOfDrawV has still been decremented.
                            If sdUcPictures(slPicOfName(sPath)).lstNumOfPages.ContainsKey(sNumOfPage) Then
                                sdUcPictures(slPicOfName(sPath)).lstNumOfPages(sNumOfPage) = sdUcPictures(slPicOfName(sPath)).lstNumOfPages(sNumOfPage) - 1
                                If sdUcPictures(slPicOfName(sPath)).lstNumOfPages(sNumOfPage) = 0 Then
                                    sdUcPictures(slPicOfName(sPath)).lstNumOfPages.Remove(sNumOfPage)
                                End If
                            End If

                        End If
                    End If
                End If
                sdUcPictures(slPicOfName(sPath)).Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show("DrawV: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Moves the highlight rectangle: clears bDrawRectangele on the tile for sLastPath, sets it on
    ''' the tile for sPath, and repaints both. Either path may be Nothing or unknown, and then that
    ''' half is skipped.
    ''' </summary>
    Public Sub ReplaceRec(ByVal sPath As String, Optional ByVal sLastPath As String = Nothing)
        If sLastPath IsNot Nothing And slPicOfName IsNot Nothing Then
            If slPicOfName.ContainsKey(sLastPath) Then
                Try
                    sdUcPictures(slPicOfName(sLastPath)).bDrawRectangele = False
                    sdUcPictures(slPicOfName(sLastPath)).Refresh()
                Catch ex As Exception

                End Try
            End If
        End If
        If sPath IsNot Nothing And slPicOfName IsNot Nothing Then
            If slPicOfName.ContainsKey(sPath) Then
                sdUcPictures(slPicOfName(sPath)).bDrawRectangele = True
                sdUcPictures(slPicOfName(sPath)).Refresh()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets NumOfDrawV on every tile; lstNumOfPages entries stay as they are.
    ''' </summary>
    Public Sub RemoveVFromAllPictures()
        For Each pic As UcPictureCheckBox In sdUcPictures.Values
            pic.NumOfDrawV = 0
        Next
        Me.Refresh()
    End Sub

#End Region

    ''' <summary>
    ''' Starts a rubber-band drag at the point pressed on the control's own surface, not on a tile.
    ''' </summary>
    Private Sub ShowPictures_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        bMove = True
        x = e.X
        y = e.Y
    End Sub
    ''' <summary>
    ''' Refresh erases the previous rectangle before the new one is drawn from the start point to
    ''' the cursor. The drawing is not stored, so any repaint removes it.
    ''' </summary>
    Private Sub ShowPictures_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If bMove Then
            Me.Refresh()
            Using g As Graphics = Me.CreateGraphics
                g.DrawRectangle(Pens.Black, x, y, e.X - x, e.Y - y)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Ending the drag repaints the control, which erases the last rectangle.
    ''' </summary>
    Private Sub ShowPictures_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        bMove = False
        Me.Refresh()
    End Sub
    Private Sub ShowPictures_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Me.Controls.Count > 0 Then
            If bResize = True Then

            End If
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If (m.Msg = WM_HSCROLL) Then
            Dim nTrackPos As Integer = 1
        End If
        If (m.Msg = WM_VSCROLL) Then
        End If

        ' Every message, scroll messages included, still goes to the base handler, so normal
        ' scrolling keeps working.
        MyBase.WndProc(m)
    End Sub

#Region "Tile events"


    ''' <summary>
    ''' Each handler here wraps the tile event's path and the sending tile's Tag in
    ''' ShowImagesEventArgs and raises this control's matching event, so consumers subscribe once
    ''' instead of per tile. The sender must be a UcPictureCheckBox, or the CType throws.
    ''' </summary>
    Private Sub Picdouble_Click(ByVal sender As Object, ByVal e As UCPictureCheckBoxEventArgs)

        Dim myArgs As ShowImagesEventArgs = New ShowImagesEventArgs(e.PictureClickedPath, CType(sender, UcPictureCheckBox).Tag)
        OnMouseDoubleClicked(myArgs)

    End Sub
    Private Sub Pic_Click(ByVal sender As Object, ByVal e As UCPictureCheckBoxEventArgs)
        Dim myArgs As ShowImagesEventArgs = New ShowImagesEventArgs(e.PictureClickedPath, CType(sender, UcPictureCheckBox).Tag)
        OnMouseClicked(myArgs)
    End Sub
    Private Sub Pic_CheckedChanged(ByVal sender As Object, ByVal e As UCPictureCheckBoxEventArgs)
        Dim myArgs As ShowImagesEventArgs = New ShowImagesEventArgs(e.PictureClickedPath, CType(sender, UcPictureCheckBox).Tag)
        OnCheckedChanged(myArgs)
    End Sub
    Private Sub Pic_MouseMove(ByVal sender As Object, ByVal e As UCPictureCheckBoxEventArgs)
        Dim myArgs As ShowImagesEventArgs = New ShowImagesEventArgs(e.PictureClickedPath, CType(sender, UcPictureCheckBox).Tag)
        OnMouseMoved(myArgs)
    End Sub
    Private Sub Pic_MouseDown(ByVal sender As Object, ByVal e As UCPictureCheckBoxEventArgs)
        Dim myArgs As ShowImagesEventArgs = New ShowImagesEventArgs(e.PictureClickedPath, CType(sender, UcPictureCheckBox).Tag)
        OnMouseDowned(myArgs)
    End Sub
    Private Sub Picdouble_MouseUp(ByVal sender As Object, ByVal e As UCPictureCheckBoxEventArgs)
        Dim myArgs As ShowImagesEventArgs = New ShowImagesEventArgs(e.PictureClickedPath, CType(sender, UcPictureCheckBox).Tag)
        OnMouseUped(myArgs)
    End Sub

#End Region
End Class
