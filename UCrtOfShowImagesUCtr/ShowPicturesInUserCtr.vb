Imports ShowImagesUControl

''' <summary>
''' Shows groups of thumbnails, each under a heading label. slLabelShowPictures and
''' slShowPictureUCtr use the same keys, so Values(n) of both lists belong to the same group, in the
''' lists' sort order.
''' </summary>
Public Class ShowPicturesInUserCtr
    ''' <summary>
    ''' sortierliste mit Usercontrols - diese beinhaltet die kleinen Bilder
    ''' ich erzeuge eine neue Usercontrol sobald der nachfolgende Punkt nicht von der vorherigen Beschriftung in der dictionary übereinstimmt
    ''' </summary>
    Private slShowPictureUCtr As SortedList(Of String, ShowPictures)

    ''' <summary>
    ''' sortierliste mit Label - diese beinhaltet die große bilder-schriften
    ''' ist immer gleich groß wie die variable slShowPictureUCtr
    ''' </summary>
    Private slLabelShowPictures As SortedList(Of String, Label)

    ''' <summary>
    ''' Holds the very list passed to ShowUserCtr, not a copy. MoveShowPicture walks its Count and
    ''' reloads pictures from it on every resize.
    ''' </summary>
    Private dctShowPicture1 As SortedList(Of String, SortedList(Of Integer, String))

    ''' <summary>
    ''' Running height of the groups added by AddShowPicture. Only AddShowPicture changes it.
    ''' </summary>
    Private iHeightUserOfUser As Integer = 0

    ''' <summary>
    ''' Event-delegate for the mouse events
    ''' </summary>
    Public Delegate Sub ShowImagesDelegate(ByVal sender As Object, ByVal e As ShowImagesEventArgs)

#Region "Properties of own User Control Zum Veröffentlichen der Property von der User Control"

    Public Event UCOfUCMouseUp As ShowImagesDelegate

    'also click
    Public Event UCOfUCMouseClick As ShowImagesDelegate

    Public Event UCOfUCMouseDown As ShowImagesDelegate
    Public Event UCOfUCMouseMove As ShowImagesDelegate
    Public Event UCOfUCMouseDoubleClick As ShowImagesDelegate

    Protected Overridable Sub OnMouseDoubleClicked(ByVal e As ShowImagesEventArgs)
        RaiseEvent UCOfUCMouseDoubleClick(Me, e)
    End Sub

    Protected Overridable Sub OnMouseMOveed(ByVal e As ShowImagesEventArgs)
        RaiseEvent UCOfUCMouseMove(Me, e)
    End Sub

    Protected Overridable Sub OnMouseUped(ByVal e As ShowImagesEventArgs)
        RaiseEvent UCOfUCMouseUp(Me, e)
    End Sub

    Protected Overridable Sub OnMouseDowned(ByVal e As ShowImagesEventArgs)
        RaiseEvent UCOfUCMouseDown(Me, e)
    End Sub

    Protected Overridable Sub OnMouseClicked(ByVal e As ShowImagesEventArgs)
        RaiseEvent UCOfUCMouseClick(Me, e)
    End Sub

#End Region

#Region "Eigenes Event "

    ''' <summary>
    ''' The group name is the sender's Tag, which is set to the group key when the picture control
    ''' is built. The cast throws InvalidCastException if the sender is not a ShowPictures.
    ''' </summary>
    Private Sub ucShowImg_MouseDoubleClick(ByVal sender As Object, ByVal e As ShowImagesUControl.ShowImagesEventArgs)
        'hole ich mir eine Event nach oben raus
        Dim myShowImagesEventArgs As New ShowImagesEventArgs(e.PictureClickedPath, CType(CType(sender, ShowPictures).Tag, String))

        OnMouseDoubleClicked(myShowImagesEventArgs)
    End Sub

    Private Sub ucShowImg_click(ByVal sender As Object, ByVal e As ShowImagesUControl.ShowImagesEventArgs)
        'hole ich mir eine Event nach oben raus
        Dim myShowImagesEventArgs As New ShowImagesEventArgs(e.PictureClickedPath, CType(CType(sender, ShowPictures).Tag, String))

        OnMouseClicked(myShowImagesEventArgs)
    End Sub

    Private Sub ucShowImg_MouseDown(ByVal sender As Object, ByVal e As ShowImagesUControl.ShowImagesEventArgs)
        'hole ich mir eine Event nach oben raus
        Dim myShowImagesEventArgs As New ShowImagesEventArgs(e.PictureClickedPath, CType(CType(sender, ShowPictures).Tag, String))

        OnMouseDowned(myShowImagesEventArgs)
    End Sub

    Private Sub ucShowImg_MouseMove(ByVal sender As Object, ByVal e As ShowImagesUControl.ShowImagesEventArgs)
        'hole ich mir eine Event nach oben raus
        Dim myShowImagesEventArgs As New ShowImagesEventArgs(e.PictureClickedPath, CType(CType(sender, ShowPictures).Tag, String))

        OnMouseMOveed(myShowImagesEventArgs)
    End Sub

    Private Sub ucShowImg_MouseUp(ByVal sender As Object, ByVal e As ShowImagesUControl.ShowImagesEventArgs)
        'hole ich mir eine Event nach oben raus
        Dim myShowImagesEventArgs As New ShowImagesEventArgs(e.PictureClickedPath, CType(CType(sender, ShowPictures).Tag, String))

        OnMouseUped(myShowImagesEventArgs)
    End Sub
#End Region

#Region "Show Usercontrol "

    ''' <summary>
    ''' Hier werde ich alle Bilder anzeigen. Dabei wird unterschieden:
    ''' 1. Headline> Dort wird der Text für die Groß angezeigten Bilder angezeigt
    ''' 2. Bilder> Hier werden alle kleinen Bilder zu dem Headline angezeigt
    ''' </summary>
    ''' <param name="dctShowPicture">
    ''' In der dictionary steht als key die Text vor den großen Bilder
    ''' Und als Value wird eine Sortlist mit Bildern übergeben 
    ''' </param>
    Public Sub ShowUserCtr(ByVal dctShowPicture As SortedList(Of String, SortedList(Of Integer, String)))
        ' Hidden while all controls are rebuilt, so they are not redrawn one by one. Shown again
        ' at the end.
        Me.Visible = False
        'remove old Control und Funktion in dispose ... von ShowPictures auch aufrufen
        RemoveControl()

        ' From here on, later changes by the caller to the passed list are seen by
        ' MoveShowPicture.
        dctShowPicture1 = dctShowPicture

        'leere Liste für weitere Ausdrücke
        slShowPictureUCtr = New SortedList(Of String, ShowPictures)

        'leere Liste für weitere Ausdrücke
        slLabelShowPictures = New SortedList(Of String, Label)

        Dim iHeightProfit As Integer = 0
        Dim iStartPoint As Integer = 0

        '1. Übergabeliste
        '2. Übergabeliste In Abhängigkeit die dictionary
        Dim iCount As Integer = dctShowPicture.Count - 1

        'Wiviel Label bereits angezeigt sind
        For n As Integer = 0 To iCount
            ' A failing group is skipped silently and the loop goes on. Its label and picture
            ' control may already be in the lists and in Controls.
            Try
                Dim sNamekey As String = dctShowPicture.Keys(n)
                'ein neues Label erstellen
                slLabelShowPictures.Add(sNamekey, New Label)

                'label eigenschaften
                slLabelShowPictures.Item(sNamekey).Location = New Point(0, iStartPoint)
                slLabelShowPictures.Item(sNamekey).Name = "Label" + n.ToString
                ' 17 pixels narrower than this control. Picture controls and MoveShowPicture use
                ' the same width, so keep them in step.
                slLabelShowPictures.Item(sNamekey).Size = New Size(Me.Width - 17, 25)
                slLabelShowPictures.Item(sNamekey).TabIndex = 0
                slLabelShowPictures.Item(sNamekey).Text = dctShowPicture.Keys(n)
                slLabelShowPictures.Item(sNamekey).TextAlign = ContentAlignment.MiddleCenter
                slLabelShowPictures.Item(sNamekey).ForeColor = Color.Orange
                slLabelShowPictures.Item(sNamekey).Font = New Font("Tahoma", 15, FontStyle.Bold, GraphicsUnit.World, CType(0, Byte))
                slLabelShowPictures.Item(sNamekey).BackColor = Color.NavajoWhite

                'Punkt(Label) der Liste der Überschrift hinzufügen
                Me.Controls.Add(slLabelShowPictures(sNamekey))
                'Liste erweitern
                slShowPictureUCtr.Add(sNamekey, New ShowPictures)

                'Berechnung, wie hoch das letzte Label war
                iStartPoint += slLabelShowPictures.Item(sNamekey).Height
                ' DrawV and the mouse handlers find the group by this Tag.
                slShowPictureUCtr(sNamekey).Tag = dctShowPicture.Keys(n)
                AddHandler slShowPictureUCtr(sNamekey).UCMouseClick, AddressOf ucShowImg_click
                AddHandler slShowPictureUCtr(sNamekey).UcMouseUp, AddressOf ucShowImg_MouseUp
                AddHandler slShowPictureUCtr(sNamekey).UCMouseDown, AddressOf ucShowImg_MouseDown
                AddHandler slShowPictureUCtr(sNamekey).UCMouseMove, AddressOf ucShowImg_MouseMove
                AddHandler slShowPictureUCtr(sNamekey).UCDoubleClick, AddressOf ucShowImg_MouseDoubleClick
                slShowPictureUCtr(sNamekey).AutoScroll = False
                slShowPictureUCtr(sNamekey).BackColor = Color.White
                slShowPictureUCtr(sNamekey).BorderStyle = BorderStyle.None
                ' Also used as the fallback height when the computed height is 0.
                slShowPictureUCtr(sNamekey).HeightAll = 77
                slShowPictureUCtr.Item(sNamekey).Location = New Point(0, iStartPoint)
                slShowPictureUCtr.Item(sNamekey).Name = "ShowPictures" + n.ToString
                ' The height of 10 is temporary. The real height is set once the pictures are
                ' loaded.
                slShowPictureUCtr.Item(sNamekey).Size = New System.Drawing.Size(Me.Width - 17, 10)
                slShowPictureUCtr.Item(sNamekey).TabIndex = 0
                slShowPictureUCtr.Item(sNamekey).VisibleBorderStyle = BorderStyle.None
                slShowPictureUCtr.Item(sNamekey).VisibleCheckBox = False
                slShowPictureUCtr.Item(sNamekey).VisibleLabel = False
                slShowPictureUCtr.Item(sNamekey).VisibleQuality = False
                slShowPictureUCtr.Item(sNamekey).VisibleToolTip = False
                slShowPictureUCtr.Item(sNamekey).BackColor = Color.White

                'Punkt(ShowPictures) der Liste der Picturliste hinzufügen
                Me.Controls.Add(slShowPictureUCtr(sNamekey))
                slShowPictureUCtr(sNamekey).SaveImagesByList(dctShowPicture.Values(n), dctShowPicture.Values(n).Count)

                ' A group that got no child controls is disposed, label included. Its keys stay in
                ' both lists, so indexes still match dctShowPicture1. The label height was already
                ' added to iStartPoint.
                If slShowPictureUCtr(sNamekey).Controls.Count = 0 Then
                    slShowPictureUCtr(sNamekey).Dispose()
                    slLabelShowPictures(sNamekey).Dispose()
                Else
                    ' Example: WidthAll 70, Profit 5, CountCol 3 gives (70 + 5 + 5) * 3 = 240.
                    slShowPictureUCtr(sNamekey).Height = (slShowPictureUCtr(sNamekey).WidthAll + slShowPictureUCtr(sNamekey).Profit + slShowPictureUCtr(sNamekey).Profit) * slShowPictureUCtr(sNamekey).CountCol

                    ' A CountCol of 0 gives 0. The fallback is HeightAll + Profit, for example 77
                    ' + 5 = 82.
                    If slShowPictureUCtr(sNamekey).Height = 0 Then
                        slShowPictureUCtr(sNamekey).Height = slShowPictureUCtr(sNamekey).HeightAll + slShowPictureUCtr(sNamekey).Profit

                    End If
                    'da ja mehrere angehängt werden; darum addieren
                    iStartPoint += slShowPictureUCtr(sNamekey).Height
                End If

            Catch ex As Exception
            End Try
        Next
        Me.Visible = True
    End Sub

#End Region

#Region "Hinzufügen von weiteren Bildern"

    ''' <summary>
    ''' Hier werde ich alle Bilder zur Laufzeit hinzufügen. Dabei wird unterschieden:
    ''' 1. Headline> Dort wird der Text für die Groß angezeigten Bilder angezeigt
    ''' 2. Bilder> Hier werden alle kleinen Bilder zu dem Headline angezeigt
    ''' Da ShowPictureslst gleich bleiben muss kann ich immer den letzen wert hinzufügen, bis die Größe der showpictureslst
    ''' </summary>
    ''' <param name="sdlCurShowPIcture">
    ''' In der sortedlist wird als key die Text vor den großen Bilder übergeben
    ''' Und als Picturslst wird eine Sortlist mit Bildern übergeben 
    ''' </param>
    Public Sub AddShowPicture(ByVal sdlCurShowPIcture As SortedList(Of Integer, String))
        ' The heading is the key at position Count, so the passed list must hold at least one more
        ' entry than there are groups shown, or Keys throws. ShowUserCtr must have run first.
        ' Nothing here catches exceptions, so they reach the caller.
        Dim iCount As Integer = slLabelShowPictures.Count
        ' The integer key becomes the heading text. If that text is already a group key, Add
        ' throws ArgumentException.
        Dim sNamekey As String = sdlCurShowPIcture.Keys(iCount)

        'ein neues Label erstellen
        slLabelShowPictures.Add(sNamekey, New Label)

        'label eigenschaften
        slLabelShowPictures.Item(sNamekey).Location = New Point(0, iHeightUserOfUser + slLabelShowPictures.Values(0).Location.Y)
        slLabelShowPictures.Item(sNamekey).Name = "Label" + slLabelShowPictures.Keys(iCount)
        slLabelShowPictures.Item(sNamekey).Size = New Size(Me.Width - 17, 25)
        slLabelShowPictures.Item(sNamekey).TabIndex = 0
        slLabelShowPictures.Item(sNamekey).Text = sdlCurShowPIcture.Keys(iCount)
        slLabelShowPictures.Item(sNamekey).TextAlign = ContentAlignment.MiddleCenter
        slLabelShowPictures.Item(sNamekey).ForeColor = Color.Orange
        slLabelShowPictures.Item(sNamekey).Font = New Font("Tahoma", 15, FontStyle.Bold, GraphicsUnit.World, CType(0, Byte))
        slLabelShowPictures.Item(sNamekey).BackColor = Color.NavajoWhite

        'Punkt(Label) der Liste der Überschrift hinzufügen
        Me.Controls.Add(slLabelShowPictures(sNamekey))
        'Liste erweitern
        slShowPictureUCtr.Add(sNamekey, New ShowPictures)

        'Berechnung, wie hoch das letzte Label war
        iHeightUserOfUser += slLabelShowPictures(sNamekey).Height
        slShowPictureUCtr(sNamekey).Tag = sdlCurShowPIcture.Keys(iCount)
        AddHandler slShowPictureUCtr(sNamekey).UCMouseClick, AddressOf ucShowImg_click
        AddHandler slShowPictureUCtr(sNamekey).UcMouseUp, AddressOf ucShowImg_MouseUp
        AddHandler slShowPictureUCtr(sNamekey).UCMouseDown, AddressOf ucShowImg_MouseDown
        AddHandler slShowPictureUCtr(sNamekey).UCMouseMove, AddressOf ucShowImg_MouseMove
        AddHandler slShowPictureUCtr(sNamekey).UCDoubleClick, AddressOf ucShowImg_MouseDoubleClick
        slShowPictureUCtr(sNamekey).AutoScroll = False
        slShowPictureUCtr(sNamekey).BackColor = Color.White
        slShowPictureUCtr(sNamekey).BorderStyle = BorderStyle.None
        slShowPictureUCtr(sNamekey).HeightAll = 77
        slShowPictureUCtr.Item(sNamekey).Location = New Point(0, iHeightUserOfUser + slLabelShowPictures.Values(0).Location.Y)
        slShowPictureUCtr.Item(sNamekey).Name = "ShowPictures" + iCount.ToString
        slShowPictureUCtr.Item(sNamekey).Size = New System.Drawing.Size(Me.Width - 17, 10)
        slShowPictureUCtr.Item(sNamekey).TabIndex = 0
        slShowPictureUCtr.Item(sNamekey).VisibleBorderStyle = BorderStyle.None
        slShowPictureUCtr.Item(sNamekey).VisibleCheckBox = False
        slShowPictureUCtr.Item(sNamekey).VisibleLabel = False
        slShowPictureUCtr.Item(sNamekey).VisibleQuality = False
        slShowPictureUCtr.Item(sNamekey).VisibleToolTip = False
        slShowPictureUCtr.Item(sNamekey).BackColor = Color.White

        'Punkt(ShowPictures) der Liste der Picturliste hinzufügen
        Me.Controls.Add(slShowPictureUCtr(sNamekey))
        ' The whole passed list is loaded into the new group, not just the entry used as heading.
        slShowPictureUCtr(sNamekey).SaveImagesByList(sdlCurShowPIcture, sdlCurShowPIcture.Count)

        If slShowPictureUCtr(sNamekey).Controls.Count = 0 Then
            slShowPictureUCtr(sNamekey).Dispose()
            slLabelShowPictures(sNamekey).Dispose()
        Else
            slShowPictureUCtr(sNamekey).Height = (slShowPictureUCtr(sNamekey).WidthAll + slShowPictureUCtr(sNamekey).Profit + slShowPictureUCtr(sNamekey).Profit) * slShowPictureUCtr(sNamekey).CountCol

            If slShowPictureUCtr(sNamekey).Height = 0 Then
                slShowPictureUCtr(sNamekey).Height = slShowPictureUCtr(sNamekey).HeightAll + slShowPictureUCtr(sNamekey).Profit

            End If
            'da ja mehrere angehängt werden; darum addieren
            iHeightUserOfUser += slShowPictureUCtr(sNamekey).Height
        End If

        'Verschieben der einzelnen Label und Showpictures
        Call MoveShowPicture()

        Me.Visible = True
    End Sub
#End Region

#Region "Funk auf die Gesamte DictShowPicture"

    ''' <summary>
    ''' Hier nimmt es alle datensätze aus der slShowPictureUCtr und vergleicht sie mit der datensatz dctShowPicture
    ''' Wenn es findet, hat es ein Label und ein ShowPictures gefunden und diese Kombination zeichne es ein. Danach wird die Schleife verlassen und die nächste verändert. Sobald ein Eintrag in dctShowPicture nicht vorhanden ist, ist die Schleife ebenfalls zu verlassen
    ''' </summary>
    Public Function DrawV(ByVal sNameShowPictures As String, ByVal sPathOfImg As String) As Boolean
        For Each myShowPictures As ShowPictures In slShowPictureUCtr.Values
            If CStr(myShowPictures.Tag) = sNameShowPictures Then

                ' The return value matches the flag passed to DrawV. False comes both from this
                ' branch and from no group matching sNameShowPictures.
                If myShowPictures.NumDrawOfV(sPathOfImg) = 0 Then
                    myShowPictures.DrawV(sPathOfImg, True, False, Nothing)
                    Return True
                Else
                    myShowPictures.DrawV(sPathOfImg, False, False, Nothing)
                    Return False
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Hier gehe ich den gesamten Datensatz durch und verschiebe alle Bilder auf die richtige Position
    ''' </summary>
    Public Sub MoveShowPicture()
        'Neu Positionieren, sobald vorgänger sich geändert hat
        Try
            ' Visible is set to True at the end even if the control was hidden before the call.
            Me.Visible = False
            If Not dctShowPicture1 Is Nothing Then
                Dim iStartPoint As Integer = 0
                Try
                    ' Starting at the first label's Y keeps the current scroll offset. With no
                    ' labels, Values(0) throws and the start stays 0.
                    iStartPoint = slLabelShowPictures.Values(0).Location.Y
                Catch ex As Exception
                End Try
                ' Pairs label, picture control and picture list by index. This depends on all
                ' three being sorted by the same string keys.
                For n As Integer = 0 To (dctShowPicture1.Count - 1)
                    ' A failing group is skipped and the later groups are still laid out.
                    Try
                        slLabelShowPictures.Values(n).Location = New Point(0, iStartPoint)
                        slLabelShowPictures.Values(n).Size = New Size(Me.Width - 17, 25)

                        'Berechnung, wie hoch der letzte Label und das Control war
                        iStartPoint += slLabelShowPictures.Values(n).Height

                        slShowPictureUCtr.Values(n).Location = New Point(0, iStartPoint)
                        slShowPictureUCtr.Values(n).Size = New Size(Me.Width - 17, 10)
                        ' Reloaded after the new width is set and before the height is computed
                        ' from it, the same order as in ShowUserCtr.
                        slShowPictureUCtr.Values(n).SaveImagesByList(dctShowPicture1.Values(n), dctShowPicture1.Values(n).Count)

                        slShowPictureUCtr.Values(n).Height = (slShowPictureUCtr.Values(n).WidthAll + slShowPictureUCtr.Values(n).Profit + slShowPictureUCtr.Values(n).Profit) * slShowPictureUCtr.Values(n).CountCol

                        If slShowPictureUCtr.Values(n).Height = 0 Then
                            slShowPictureUCtr.Values(n).Height = slShowPictureUCtr.Values(n).HeightAll + slShowPictureUCtr.Values(n).Profit
                        End If
                        ' A group without child controls adds only its label height.
                        If slShowPictureUCtr.Values(n).Controls.Count <> 0 Then
                            'da ja mehrere angehängt werden; darum addieren
                            iStartPoint += slShowPictureUCtr.Values(n).Height
                        End If
                    Catch ex As Exception
                        'Fangen von fehlern
                    End Try
                Next
            End If
            Me.Visible = True
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Sonstiges"

    Private Sub ShowPicturesInUserCtr_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' SizeChanged can fire before ShowUserCtr has built the lists.
        If slShowPictureUCtr Is Nothing Then Exit Sub
        Try
            Call MoveShowPicture()
        Catch ex As Exception
            MessageBox.Show("ShowPicturesInUserCtr - ShowPicturesInUserCtr_SizeChanged: " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Remove all Contorls from the UserCtr"

    ''' <summary>
    ''' alle, aktuell angezeigte kleine bilder, löschen
    ''' </summary>
    Public Sub RemoveControl()
        Try
            ' VB array bounds make this Count + 1 long. The last slot stays Nothing, which is why
            ' entries are checked for Nothing below.
            Dim tmpControl(Me.Controls.Count) As Windows.Forms.Control
            ' Copied before Clear so the controls are disposed outside the Controls collection
            ' that disposing would change.
            Me.Controls.CopyTo(tmpControl, 0)
            Me.Controls.Clear()
            For Each Ctrl As Windows.Forms.Control In tmpControl
                If Ctrl IsNot Nothing Then
                    ' Headings are disposed with the font that ShowUserCtr gave them.
                    If TypeOf Ctrl Is Label Then
                        Dim headingFont As Font = Ctrl.Font
                        Ctrl.Dispose()
                        headingFont.Dispose()
                    ElseIf TypeOf Ctrl Is ShowPictures Then
                        With CType(Ctrl, ShowPictures)
                            RemoveHandler .UCMouseClick, AddressOf ucShowImg_click
                            RemoveHandler .UcMouseUp, AddressOf ucShowImg_MouseUp
                            RemoveHandler .UCMouseDown, AddressOf ucShowImg_MouseDown
                            RemoveHandler .UCMouseMove, AddressOf ucShowImg_MouseMove
                            RemoveHandler .UCDoubleClick, AddressOf ucShowImg_MouseDoubleClick

                            ' OwnDispose runs before the control's own Dispose.
                            .OwnDispose()
                            Ctrl.Dispose()
                            Ctrl = Nothing

                        End With
                    End If
                End If
            Next
            tmpControl = Nothing

            'Zerstöre nun auch Header
            If Me.slShowPictureUCtr IsNot Nothing Then
                Dim t As String
                For Each t In slShowPictureUCtr.Keys
                    'ShowPictures..
                    If slShowPictureUCtr(t) IsNot Nothing Then
                        slShowPictureUCtr(t).Dispose()
                    End If
                Next
                slShowPictureUCtr.Clear()
            End If

            ' Blocks the calling thread until a full collection and all pending finalizers have
            ' finished.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
