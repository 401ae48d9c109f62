''' <summary>
''' Lets the user review and edit an XML configuration of Site elements: switch each site's enabled
''' attribute, rename sites, then save or revert. On load it finds the file, prompting until one
''' exists, backs it up and parses it into ovXML. It then fills the language box and builds the list
''' through ApplyFilter and LoadSites. Each list item keeps its XElement in Tag, so edits change the
''' in-memory document directly and Save only has to serialize ovXML. The ignoreEvents flag keeps
''' handlers from acting while controls are refilled from code.
''' </summary>
Public Class MainForm

    Private ovXML As XDocument
    Private boldFont As Font
    ''' <summary>
    ''' True while controls are changed from code, so the filter, check and label handlers do
    ''' nothing; otherwise each Checked assignment in LoadSites would write back to the XML.
    ''' </summary>
    Private ignoreEvents As Boolean

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Applied to item names only; descriptions keep the normal font because LoadSites turns
        ' off UseItemStyleForSubItems.
        boldFont = New Font(Me.Font.FontFamily, Me.Font.Size, FontStyle.Bold, Me.Font.Unit)
        LoadXML()
        ' Attached after the first load, so building the list at startup fires none of these
        ' lambdas.
        AddEventHandlers()
    End Sub

    Private Sub LoadXML()
        ' Loops until the configured path exists; OK stores the chosen path in settings and checks
        ' again, and Cancel closes the form without loading anything.
        While Not System.IO.File.Exists(My.Settings.xmlFileName)
            Using dlg = New OpenFileDialog
                dlg.DefaultExt = "xml"
                dlg.FileName = My.Settings.xmlFileName
                dlg.Filter = "OnlineVideos Configuration (*.xml)|*.xml"
                dlg.Title = "Select OnlineViedeos Configuration File"
                Select Case dlg.ShowDialog(Me)
                    Case Windows.Forms.DialogResult.OK
                        My.Settings.xmlFileName = dlg.FileName
                    Case Windows.Forms.DialogResult.Cancel
                        Me.Close()
                        Exit Sub
                End Select
            End Using
        End While
        ' Each load, revert included, overwrites the "-backup" copy with the file as it is on disk
        ' before parsing.
        System.IO.File.Copy(My.Settings.xmlFileName, My.Settings.xmlFileName & "-backup", True)
        ovXML = XDocument.Load(My.Settings.xmlFileName)
        LoadLanguages()
        ApplyFilter()
    End Sub

    Private Sub LoadLanguages()
        Dim languages As IEnumerable(Of String) = (From s In ovXML.Descendants(XName.Get("Site")) _
                                                  Select lang = s.@lang Order By lang Distinct)

        ' On revert the handlers already exist, so this stops the SelectedIndexChanged handler
        ' from filtering in the middle of the rebuild; LoadXML calls ApplyFilter afterwards.
        ignoreEvents = True
        cbLang.Items.Clear()
        ' An empty code means no language filter, as tested in ApplyFilter.
        cbLang.Items.Add(New Language("", "<All>"))
        For Each lang As String In languages
            cbLang.Items.Add(New Language(lang))
        Next
        cbLang.SelectedIndex = 0
        ignoreEvents = False
    End Sub

    Private Sub AddEventHandlers()
        AddHandler tbFilter.TextChanged, Sub(s, ea) ApplyFilter()
        AddHandler cbLang.SelectedIndexChanged, Sub(s, ea) ApplyFilter()
        ' Writes lowercase "true"/"false", the exact strings ApplyFilter compares against and
        ' Boolean.Parse reads in LoadSites.
        AddHandler lvSites.ItemChecked, Sub(s, ea) If Not ignoreEvents Then CType(ea.Item.Tag, XElement).@enabled = ea.Item.Checked.ToString.ToLower
        AddHandler lvSites.AfterLabelEdit, Sub(s, ea)
                                               If Not ignoreEvents Then
                                                   Dim site As XElement = CType(lvSites.Items(ea.Item).Tag, XElement)
                                                   ' A cancelled edit gives a Label of Nothing, and in
                                                   ' VB Nothing <> "" is False, so cancelled and empty
                                                   ' edits both leave the name as it is.
                                                   If ea.Label <> "" Then site.@name = ea.Label
                                               End If
                                           End Sub
        ' Setting Checked raises ItemChecked, so each of these buttons also updates the enabled
        ' attribute of every listed site.
        AddHandler btnSelAll.Click, Sub()
                                        For Each item As ListViewItem In lvSites.Items
                                            item.Checked = True
                                        Next
                                    End Sub
        AddHandler btnSelInv.Click, Sub()
                                        For Each item As ListViewItem In lvSites.Items
                                            item.Checked = Not item.Checked
                                        Next
                                    End Sub
        AddHandler btnSelNon.Click, Sub()
                                        For Each item As ListViewItem In lvSites.Items
                                            item.Checked = False
                                        Next
                                    End Sub
        AddHandler cbSelectedFilter.Click, Sub()
                                               ' Each click moves to the next state in the cycle
                                               ' Indeterminate, Unchecked, Checked, and back to
                                               ' Indeterminate.
                                               Select Case cbSelectedFilter.CheckState
                                                   Case Windows.Forms.CheckState.Indeterminate
                                                       cbSelectedFilter.CheckState = Windows.Forms.CheckState.Unchecked
                                                   Case Windows.Forms.CheckState.Unchecked
                                                       cbSelectedFilter.CheckState = Windows.Forms.CheckState.Checked
                                                   Case Windows.Forms.CheckState.Checked
                                                       cbSelectedFilter.CheckState = Windows.Forms.CheckState.Indeterminate
                                               End Select
                                               ApplyFilter()
                                           End Sub
    End Sub

    ''' <summary>
    ''' Builds a deferred query over Site elements, narrowing it by case-insensitive text match on
    ''' name or description, then by language, then by enabled state, and rebuilds the list from it.
    ''' </summary>
    Private Sub ApplyFilter()
        If ignoreEvents Then Exit Sub
        ignoreEvents = True
        Dim FilterText As String = Me.tbFilter.Text
        Dim currentLang As Language = CType(Me.cbLang.SelectedItem, Language)
        Dim qFiltered As IEnumerable(Of XElement)
        If FilterText = "" Then
            qFiltered = Me.ovXML.Descendants(XName.Get("Site"))
        Else
            FilterText = FilterText.ToLower()
            qFiltered = From s In Me.ovXML.Descendants(XName.Get("Site")) _
                        Where s.@name.ToLower.Contains(FilterText) _
                        OrElse (Not s.<Description>.Value Is Nothing AndAlso s.<Description>.Value.ToLower.Contains(FilterText)) _
                        Select s _
                        Order By s.@lang
        End If
        ' The lambda captures currentLang, so the comparison runs each time the query is
        ' enumerated.
        If currentLang.Code <> "" Then qFiltered = qFiltered.Where(Function(s) s.@lang = currentLang.Code)

        ' Indeterminate shows every site, Checked only enabled="true", and Unchecked only
        ' enabled="false".
        Select Case cbSelectedFilter.CheckState
            Case Windows.Forms.CheckState.Indeterminate
                ' ignore
            Case Windows.Forms.CheckState.Checked
                qFiltered = qFiltered.Where(Function(s) s.@enabled = "true")
            Case Windows.Forms.CheckState.Unchecked
                qFiltered = qFiltered.Where(Function(s) s.@enabled = "false")
        End Select

        ' Sorting by lang lets LoadSites start a group at each change of language; OrderBy is
        ' stable, so sites within a language keep document order.
        LoadSites(qFiltered.OrderBy(Function(s) s.@lang))

        ' Each Count enumerates the query again; the buttons are disabled when nothing matches.
        btnSelAll.Enabled = qFiltered.Count > 0
        btnSelInv.Enabled = qFiltered.Count > 0
        btnSelNon.Enabled = qFiltered.Count > 0

        ignoreEvents = False
    End Sub

    Private Sub LoadSites(ByVal sites As IEnumerable(Of XElement))
        Dim currentLangGroup As New ListViewGroup
        lvSites.Items.Clear()
        lvSites.Groups.Clear()
        For Each s As XElement In sites
            ' A group is created whenever lang differs from the previous site's, which relies on
            ' the input being sorted by lang.
            If currentLangGroup.Tag <> s.@lang Then
                Dim l As New Language(s.@lang)
                currentLangGroup = New ListViewGroup(l.DisplayName)
                currentLangGroup.Tag = l.Code
                lvSites.Groups.Add(currentLangGroup)
            End If
            Dim item As New ListViewItem(s.@name)
            item.Group = currentLangGroup
            item.SubItems.Add(s.<Description>.Value)
            ' Boolean.Parse accepts "true" or "false" in any case and throws for any other value.
            item.Checked = Boolean.Parse(s.@enabled)
            ' Tag holds the document's own element, which the ItemChecked and AfterLabelEdit
            ' handlers modify.
            item.Tag = s
            item.Font = boldFont
            item.UseItemStyleForSubItems = False
            lvSites.Items.Add(item)
        Next
        lvSites.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Overwrites the loaded file; the backup made at load time still holds the earlier
        ' contents.
        Me.ovXML.Save(My.Settings.xmlFileName)
        Me.Close()
    End Sub

    Private Sub btnRevert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRevert.Click
        If MsgBox("Are you sure you want to reload the OnlineVideos configuration and lose all your changes?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Re-reads the file from disk, discarding in-memory edits and rebuilding both the
            ' language box and the list.
            LoadXML()
        End If
    End Sub

    ''' <summary>
    ''' Pairs a language code with a display name for the combo box and the group headers; ToString
    ''' supplies the combo box text.
    ''' </summary>
    Private Class Language

        Private mDisplayName As String
        Private mCode As String

        Public Sub New(ByVal code As String, ByVal displayName As String)
            mCode = code
            mDisplayName = displayName
        End Sub

        Public Sub New(ByVal code As String)
            mCode = code
            ' Remains the name if the CultureInfo constructor throws for this code.
            mDisplayName = "Global"
            Try
                mDisplayName = New Globalization.CultureInfo(code).DisplayName
            Catch
            End Try
        End Sub

        Public ReadOnly Property Code() As String
            Get
                Return mCode
            End Get
        End Property

        Public ReadOnly Property DisplayName() As String
            Get
                Return mDisplayName
            End Get
        End Property

        ''' <summary>
        ''' Two languages are equal when their codes match, whatever their display names.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim l As Language = TryCast(obj, Language)
            If l IsNot Nothing Then
                Return l.Code = mCode
            Else
                Return False
            End If
        End Function

        Public Overrides Function ToString() As String
            Return mDisplayName
        End Function

    End Class

End Class
