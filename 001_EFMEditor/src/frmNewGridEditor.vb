Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.ComponentModel
Imports System.Globalization
Imports System.Xml
Friend Class frmNewGridEditor
	Inherits System.Windows.Forms.Form
    Private Shared m_vb6FormDefInstance As frmNewGridEditor
    Private Shared m_InitializingDefInstance As Boolean
    Private visualControls() As String = New String() {"components", "ToolTipMain", "FlexGrid1", "OKButton", "CancelButton_Renamed", "Label1"}
	Private mTitlebarTwips As Integer
	Private eltBoundData As XmlElement
    Private isInitializingComponent As Boolean
    ''' <summary>
    ''' If the default form has been disposed, the getter builds a new one. The flag tells the
    ''' constructor to register that instance as the default.
    ''' </summary>
    Public Shared Property DefInstance() As frmNewGridEditor
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmNewGridEditor()
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmNewGridEditor)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    ''' <summary>
    ''' The constructor passes False because the Handles clauses already wire these events. Passing
    ''' True would run each handler twice.
    ''' </summary>
    Public Sub ReLoadForm(ByVal addEvents As Boolean)
        If addEvents Then
            AddHandler Load, AddressOf frmNewGridEditor_Load
            AddHandler Resize, AddressOf frmNewGridEditor_Resize
            AddHandler Closed, AddressOf frmNewGridEditor_Closed
        End If
    End Sub
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        isInitializingComponent = True
        InitializeComponent()
        isInitializingComponent = False
        ReLoadForm(False)
    End Sub
    ''' <summary>
    ''' BoundData must be set before this call. The form should also already be loaded, so the
    ''' height fix-up sees the title bar size.
    ''' </summary>
    Public Shadows Sub Initialize()
        Dim nodes As XmlNodeList
        Dim node As XmlElement
        Dim rowsHeight As Integer
        Dim i, row As Integer
        'get nodelist of appropriate items from bound xml
        nodes = eltBoundData.GetElementsByTagName("item")
        If eltBoundData.Name = "HypoCurve" Then 'hiding herbaceous col, showing flow col, populating the flow col and ideal col from bound xml
            Me.Text = "Hypothesis Curve"
            ' Under Option Strict Off the Tag text is converted to Boolean, so Tag must hold a
            ' Boolean-convertible value. True switches the labels to the %X wording.
            If Convert.ToString(Me.Tag) Then
                Label1.Text = "Enter relationship between %X (left column) and eco-health value (right column) for use in comparisons."
            Else
                Label1.Text = "Enter relationship between flow (left column) and eco-health value (right column) for use in comparisons."
            End If
            With FlexGrid1
                ' This always evaluates to 101, a header row plus 100 data rows, however many
                ' items the XML holds.
                .Rows = nodes.Count + (100 - nodes.Count + 1)
                .FixedCols = 1
                .Column(0).Width = 0
                .Column(1).Alignment = FlexCell.AlignmentEnum.CenterCenter
                .Column(2).Alignment = FlexCell.AlignmentEnum.CenterCenter
                If Convert.ToString(Me.Tag) Then
                    .Cell(0, 1).Text = "%X"
                Else
                    .Cell(0, 1).Text = "Flow"
                End If
                .Cell(0, 2).Text = "Value"
                .Column(1).Width = 69
                .Column(2).Width = 69
                .Cell(0, 1).Alignment = FlexCell.AlignmentEnum.CenterBottom
                .Cell(0, 2).Alignment = FlexCell.AlignmentEnum.CenterBottom
                For i = 1 To nodes.Count
                    node = CType(nodes.Item(i - 1), XmlElement)
                    ' A flowfreq attribute is preferred over flow. Saving writes only flowfreq, so
                    ' items that held flow are rewritten as flowfreq.
                    If Not node.HasAttribute("flowfreq") Then
                        .Cell(i, 1).Text = node.GetAttribute("flow")
                    Else
                        .Cell(i, 1).Text = node.GetAttribute("flowfreq")
                    End If
                    .Cell(i, 2).Text = node.GetAttribute("value")
                Next i
            End With
        ElseIf eltBoundData.Name = "ConfTrackDesc" Then
            Me.Text = "Index Description Labels"
            Label1.Text = "Enter a brief description for each index (A through E) that you plan to use."
            With FlexGrid1
                .Cell(0, 0).Text = "Index"
                .Cell(0, 1).Text = "Description"
                ' The index layout has a header row plus five rows, one for each of A to E.
                .Rows = 6
                .Cols = 2
                .FixedCols = 1

                .Column(0).Width = 60
                .Column(1).Width = 90

                For i = 1 To nodes.Count
                    node = CType(nodes.Item(i - 1), XmlElement)
                    .Cell(i, 0).Text = node.GetAttribute("index")
                    .Cell(i, 1).Text = node.GetAttribute("description")
                Next

                .Cell(0, 0).Alignment = FlexCell.AlignmentEnum.CenterBottom
                .Cell(0, 1).Alignment = FlexCell.AlignmentEnum.CenterBottom

                ' These letters overwrite any index text read from the XML. The saved index
                ' therefore always follows row position A to E.
                .Cell(1, 0).Text = "A"
                .Cell(2, 0).Text = "B"
                .Cell(3, 0).Text = "C"
                .Cell(4, 0).Text = "D"
                .Cell(5, 0).Text = "E"

                'for font-sizing reasons, the itzheight property will not scale on the y direction
                'must fake out itzwidth by setting it really, really small then back to be a good grid.
                For row = 0 To .Rows - 1
                    rowsHeight = rowsHeight + .Row(row).Height
                Next
                .Height = 0
                For row = 1 To .Rows - 1
                    .Cell(row, 0).Alignment = FlexCell.AlignmentEnum.CenterBottom
                Next
                ' 6 * 15 adds 90 twips, which is 6 pixels at 15 twips per pixel.
                .Height = VB6.TwipsToPixelsY(rowsHeight + 6 * 15)
                'resize form appropriately
                Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(.Top) + VB6.PixelsToTwipsY(.Height) + mTitlebarTwips)
            End With
        End If

    End Sub
    Public WriteOnly Property BoundData() As XmlElement
        Set(ByVal Value As XmlElement)
            eltBoundData = Value
        End Set
    End Property

    ''' <summary>
    ''' Closing here writes nothing back. The Escape key reaches this button through the form's
    ''' CancelButton.
    ''' </summary>
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Column 0 is kept hidden whenever the user resizes a column.
    ''' </summary>
    Private Sub FlexGrid1_ColWidthChange(ByVal eventSender As Object, ByVal eventArgs As FlexCell.Grid.ColWidthChangeEventArgs) Handles FlexGrid1.ColWidthChange
        With FlexGrid1
            .Column(0).Width = 0
        End With
    End Sub

    ''' <summary>
    ''' Tab is detected from the raw keyboard state. Cancelling validation keeps focus inside the
    ''' grid while it moves to the next cell. Only Tab in the last column of the last row lets focus
    ''' leave.
    ''' </summary>
    Private Sub FlexGrid1_Validating(ByVal eventSender As Object, ByVal eventArgs As CancelEventArgs) Handles FlexGrid1.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If IsTabPressed() = True Then
            With FlexGrid1
                If .ActiveCell.Col < .Cols - 1 Then 'if tab pressed, and we are not in rightmost col
                    .Cell(.ActiveCell.Row, .ActiveCell.Col + 1).SetFocus() 'move focus to the next column right
                    Cancel = True
                Else                                 'if tab pressed, and we are in right most col, try to move down one row
                    .Cell(.ActiveCell.Row, .FixedCols + 1).SetFocus() 'move focus to the leftmost column
                    If .ActiveCell.Row < .Rows - 1 Then   'if we are not at the bottom row
                        .Cell(.ActiveCell.Row + 1, 1).SetFocus()   'then move focus down one row
                        Cancel = True
                    Else 'if we are at the bottom row
                        Cancel = False
                    End If
                End If
            End With
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub frmNewGridEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' This is the outer height minus the client height, so it covers the title bar and
        ' borders.
        mTitlebarTwips = VB6.PixelsToTwipsY(Me.Height) - VB6.PixelsToTwipsY(Me.ClientRectangle.Height)
    End Sub

    Private Sub frmNewGridEditor_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ' Resize fires while InitializeComponent sets sizes, before the grid and buttons are
        ' ready.
        If Me.isInitializingComponent Then
            Exit Sub
        End If
        With Me
            'bound the form's size
            If VB6.PixelsToTwipsX(.Width) < 4500 Then
                .Width = VB6.TwipsToPixelsX(4500)
            End If
            If VB6.PixelsToTwipsY(.Height) < 4320 Then
                .Height = VB6.TwipsToPixelsY(4320)
            End If
            'set location and size of controls scaled to form
            OKButton.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(.Width) - 1500)
            CancelButton_Renamed.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(.Width) - 1500)
            With FlexGrid1
                ' The grid stretches to 200 twips above the bottom of the client area.
                .Height = Me.ClientRectangle.Height - (.Top + VB6.TwipsToPixelsY(200))
                .Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 2000)
                ' The two data columns split the grid width less 435 twips equally, in pixels. For
                ' example, a 3000-twip grid gives (3000 - 435) / 15 / 2 = 85.5 pixels each.
                .Column(1).Width = ((VB6.PixelsToTwipsX(.Width) - 435) / VB6.TwipsPerPixelX() / 2) '15 to convert pixels to twips
                .Column(2).Width = .Column(1).Width
            End With
        End With
    End Sub

    ''' <summary>
    ''' The leading rows that have both cells filled are kept. The first half-filled or blank row,
    ''' and everything below it, is dropped. Choosing Cancel on the warning leaves the XML untouched
    ''' and the form open.
    ''' </summary>
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim i, nodeCount As Integer
        Dim msg As String = "There are missing data in the hypothesis curve table.  Unpaired values " _
                                     & "and blank rows (and any data that follow) will be cleared when that table is closed.  Proceed with Ok?"
        Dim result As DialogResult
        ' The pair is the grid's last two columns: flow and value, or index and description.
        Dim col As Integer = FlexGrid1.Cols - 2
        With FlexGrid1
            ' A table filled to its last row keeps every row.
            nodeCount = .Rows - 1
            For i = 1 To .Rows - 1
                If Len(.Cell(i, col).Text) > 0 Then ' if there is data in the pair's first column
                    If Len(.Cell(i, col + 1).Text) = 0 Then ' the first cell is not blank but the second is blank
                        'popup message and delete all below this row
                        result = MessageBox.Show(msg, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                        If result = DialogResult.Cancel Then
                            Exit Sub
                        Else 'result is ok
                            nodeCount = i - 1
                            'exit for because the next logic will take care of all of the empty rows below here
                            Exit For
                        End If
                    End If
                ElseIf Len(.Cell(i, col + 1).Text) > 0 Then
                    If Len(.Cell(i, col).Text) = 0 Then ' the first cell is blank but the second is not blank
                        'popup message and delete all below this row
                        result = MessageBox.Show(msg, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                        If result = DialogResult.Cancel Then
                            Exit Sub
                        Else 'result is ok
                            nodeCount = i - 1
                            'exit for because the next logic will take care of all of the empty rows below here
                            Exit For
                        End If
                    End If
                Else 'Both cells of the pair in this row are blank -> look for more data only below this row
                    ' A blank row warns only when some later row still holds data. Trailing blank
                    ' rows end the table silently.
                    For j As Integer = i + 1 To .Rows - 1
                        If Len(.Cell(j, col).Text) > 0 Or Len(.Cell(j, col + 1).Text) > 0 Then
                            result = MessageBox.Show(msg, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                            If result = DialogResult.Cancel Then
                                Exit Sub
                            Else
                                Exit For
                            End If
                        End If
                    Next
                    nodeCount = i - 1
                    Exit For
                End If
            Next i
        End With
        With eltBoundData
            ' Every child node is removed, not only item elements, before the kept rows are
            ' appended.
            Do While .ChildNodes.Count <> 0
                .RemoveChild(eltBoundData.ChildNodes(0))
            Loop
            Dim doc As XmlDocument = .OwnerDocument
            Dim curve As XmlElement
            For i = 1 To nodeCount
                curve = CType(.AppendChild(doc.CreateElement("item")), XmlElement)
                If eltBoundData.Name = "HypoCurve" Then
                    Dim newFlow, newValue As Double
                    ' A kept row whose text fails to parse as a number in the current culture is
                    ' removed again. The written item count can therefore be below nodeCount.
                    If Double.TryParse(FlexGrid1.Cell(i, 1).Text, NumberStyles.Number, CultureInfo.CurrentCulture.NumberFormat, newFlow) And _
                        Double.TryParse(FlexGrid1.Cell(i, 2).Text, NumberStyles.Number, CultureInfo.CurrentCulture.NumberFormat, newValue) Then
                        ' if all is good, record flowfreq and set associated value
                        curve.SetAttribute("flowfreq", newFlow.ToString(CultureInfo.InvariantCulture))
                        curve.SetAttribute("value", newValue.ToString(CultureInfo.InvariantCulture))
                    Else
                        eltBoundData.RemoveChild(curve)
                    End If
                ElseIf eltBoundData.Name = "ConfTrackDesc" Then
                    ' The index comes from the fixed column, so it is A to E by row.
                    curve.SetAttribute("index", FlexGrid1.Cell(i, 0).Text)
                    curve.SetAttribute("description", FlexGrid1.Cell(i, 1).Text)
                End If
            Next i
        End With
        Me.Close()
    End Sub
    Public Function IsTabPressed() As Boolean

        ' GetKeyboardState fills 256 bytes, and (255) gives exactly 256 elements.
        Dim abytKeyBoardState(255) As Byte

        Call UpgradeSupport.SafeNative.user32.GetKeyboardState(abytKeyBoardState(0))

        ' A set high bit (128) means the key is down.
        Return ((CInt(abytKeyBoardState(VK_TAB)) And 128) = 128)

    End Function

    Private Sub frmNewGridEditor_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Disposing the default instance means the next DefInstance access creates a fresh form.
        frmNewGridEditor.DefInstance.Dispose()
    End Sub

End Class
