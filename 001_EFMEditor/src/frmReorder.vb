''' <summary>
''' Lets the user reorder a list with Move up and Move down. Callers fill lstItems, show it
''' modally and read NewOrder: the item names in the new order on OK, an empty list when
''' cancelled.
''' </summary>
Partial Public Class frmReorder
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmReorder
    Private Shared m_InitializingDefInstance As Boolean

    Private mNewOrder As New ArrayList

    Public Shared Property DefInstance() As frmReorder
        Get
            ' Callers dispose it with Using, so the next access builds a fresh one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmReorder()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmReorder)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ReLoadForm(False)
    End Sub

    Public Sub ReLoadForm(ByVal addEvents As Boolean)
        If addEvents Then
            AddHandler lstItems.SelectedIndexChanged, AddressOf lstItems_SelectedIndexChanged
        End If
    End Sub

    Public ReadOnly Property NewOrder() As ArrayList
        Get
            NewOrder = mNewOrder
        End Get
    End Property

    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        MoveSelected(-1)
    End Sub

    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        MoveSelected(1)
    End Sub

    ''' <summary>
    ''' Moves the selected item one place up (-1) or down (1) and keeps it selected.
    ''' </summary>
    Private Sub MoveSelected(ByVal intStep As Integer)
        Dim i As Integer = lstItems.SelectedIndex
        If i < 0 Or i + intStep < 0 Or i + intStep >= lstItems.Items.Count Then Exit Sub
        Dim item As Object = lstItems.Items(i)
        lstItems.Items.RemoveAt(i)
        lstItems.Items.Insert(i + intStep, item)
        lstItems.SelectedIndex = i + intStep
    End Sub

    Private Sub lstItems_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstItems.SelectedIndexChanged
        cmdUp.Enabled = lstItems.SelectedIndex > 0
        cmdDown.Enabled = lstItems.SelectedIndex >= 0 And lstItems.SelectedIndex < lstItems.Items.Count - 1
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        mNewOrder.Clear()
        For i As Integer = 0 To lstItems.Items.Count - 1
            mNewOrder.Add(lstItems.GetListItem(i))
        Next
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mNewOrder.Clear()
        Me.Close()
    End Sub
End Class
