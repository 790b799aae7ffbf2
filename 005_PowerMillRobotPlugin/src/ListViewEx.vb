''' <summary>
''' Details-view list whose cells are edited in place. A double-click shows a text box or drop-down
''' over the cell, and a confirmed value is written to the sub-item text.
''' </summary>
Friend Class ListViewEx
  Inherits ListView

#Region "Attributes"
  Private TxtOverlay As New TextBoxEx
  Private CboOverlay As New ComboBox
  Private selCol As Integer = 0
  Private selItem As ListViewItem = Nothing

  ''' <summary>
  ''' Shown in the drop-down instead of a "?" edit value. Picking it opens the text box for free
  ''' input, and a real value equal to this text does the same.
  ''' </summary>
  Private Const ConstManualInputText As String = "> ? <"

  Public Enum EditStyle
    TextBox
    Combobox
  End Enum

  'cell editing properties that apply to the entire column
  Private oEditableColumn As New Dictionary(Of Integer, Boolean)
  ''' <summary>
  ''' Keyed by column index. A missing key falls back to not editable, not numeric, no values and
  ''' TextBox style.
  ''' </summary>
  Private oIsNumericalOnlyColumn As New Dictionary(Of Integer, Boolean)
  Private oColumnEditValues As New Dictionary(Of Integer, String())
  Private oColumnEditStyle As New Dictionary(Of Integer, EditStyle)

  'cell editing properties that apply only to certain items (if not set, the column wide properties apply)
  Private oItemEditStyle As New Dictionary(Of Integer, Dictionary(Of Integer, EditStyle))
  ''' <summary>
  ''' The outer key is the column and the inner key the row index, so settings stay with the row
  ''' position when items are added or removed.
  ''' </summary>
  Private oIsNumericalOnlyItem As New Dictionary(Of Integer, Dictionary(Of Integer, Boolean))

#End Region

#Region "Constructor"
  Public Sub New()
    MyBase.New()

    Me.Controls.Add(TxtOverlay)
    Me.Controls.Add(CboOverlay)
    TxtOverlay.Visible = False
    CboOverlay.Visible = False
    TxtOverlay.BringToFront()
    CboOverlay.BringToFront()

    TxtOverlay.IsNumericalOnly = False
    TxtOverlay.AllowSpace = True
    ' DropDownList blocks typing in the drop-down; free text comes only through the manual-input
    ' marker.
    CboOverlay.DropDownStyle = ComboBoxStyle.DropDownList
    Me.FullRowSelect = True
    Me.GridLines = True
    ' Keeps the edited row highlighted while an overlay holds focus.
    Me.HideSelection = False
    Me.HeaderStyle = ColumnHeaderStyle.Nonclickable
    ' Edits are written to SelectedItems(0), so only one row may be selected.
    Me.MultiSelect = False
    Me.View = View.Details

    AddHandler TxtOverlay.KeyDown, AddressOf Me.TxtOverlay_KeyDown
    AddHandler TxtOverlay.LostFocus, AddressOf Me.TxtOverlay_LostFocus
    AddHandler CboOverlay.SelectedIndexChanged, AddressOf Me.CboOverlay_SelectedIndexChanged
    AddHandler CboOverlay.LostFocus, AddressOf Me.CboOverlay_LostFocus

  End Sub

#End Region

#Region "Events"
  ''' <summary>
  ''' Changing the selection abandons an open edit without writing it.
  ''' </summary>
  Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
    MyBase.OnSelectedIndexChanged(e)
    TxtOverlay.Visible = False
    CboOverlay.Visible = False
  End Sub

  Protected Overrides Sub OnMouseDoubleClick(ByVal e As System.Windows.Forms.MouseEventArgs)
    MyBase.OnMouseDoubleClick(e)

    If (SelectedItems.Count = 1) Then
      Dim oItem As ListViewHitTestInfo = Me.HitTest(e.X, e.Y)
      Dim i As Integer
      Dim j As Integer
      ' Sub-item 0 reports the whole row's bounds, so the first column's width is the left edge of
      ' sub-item 1: 120 when column 1 starts at x=120. A click right of the last column leaves i
      ' at SubItems.Count.
      For i = 0 To (oItem.Item.SubItems.Count - 1)
        If ((oItem.Item.SubItems(i).Bounds.Left <= e.X)) Then
          ' IF first column, width=bounds of 2nd column
          If ((i = 0) And (oItem.Item.SubItems.Count > 1)) Then
            If ((e.X <= oItem.Item.SubItems(1).Bounds.Left)) Then
              j = oItem.Item.SubItems(1).Bounds.Left
              Exit For
            End If

          ' ELSE width=bounds of column itself
          ElseIf ((e.X <= oItem.Item.SubItems(i).Bounds.Right)) Then
            j = oItem.Item.SubItems(i).Bounds.Width
            Exit For
          End If
        End If
      Next
      selCol = i
      selItem = oItem.Item

      'set size and location of the overlay and set its properties
      TxtOverlay.Visible = False
      CboOverlay.Visible = False
      If Not (Me.IsEditableColumn(i) = False) Then
        TxtOverlay.Left = (oItem.SubItem.Bounds.Left + 2)
        TxtOverlay.Top = (oItem.SubItem.Bounds.Top - 1)
        TxtOverlay.Width = j
        TxtOverlay.Text = oItem.SubItem.Text

        CboOverlay.Left = (oItem.SubItem.Bounds.Left + 2)
        CboOverlay.Top = (oItem.SubItem.Bounds.Top - 1)
        CboOverlay.Width = j
        ' Rebuilt from the column's current values on every double-click. Any Combobox column or
        ' item needs ColumnEditValues set, since Nothing fails the For Each below.
        CboOverlay.Items.Clear()

        'get column wide properties
        If Me.IsNumericalOnlyColumn(selCol) = True Then
          TxtOverlay.IsNumericalOnly = True
          TxtOverlay.AllowSpace = False
        Else
          'check if item specific properties override column wide properties
          If Me.IsNumericalOnlyItem(selCol, SelectedItems.Item(0).Index) = True Then
            TxtOverlay.IsNumericalOnly = True
            TxtOverlay.AllowSpace = False
          Else
            TxtOverlay.IsNumericalOnly = False
            TxtOverlay.AllowSpace = True
          End If
        End If

        'get column wide properties
        If Me.ColumnEditStyle(selCol) = EditStyle.Combobox Then
          'used column wide values
          For Each item In Me.ColumnEditValues(selCol)
            If item = "?" Then
              CboOverlay.Items.Add(ConstManualInputText)
            Else
              CboOverlay.Items.Add(item)
            End If
          Next
          CboOverlay.Visible = True
          ' Opens the list at once; the choice is committed by SelectedIndexChanged.
          CboOverlay.DroppedDown = True
          Return
        End If
        'check if item specific properties override column wide properties
        If Me.ItemEditStyle(selCol, SelectedItems.Item(0).Index) = EditStyle.Combobox Then
          'used column wide values
          For Each item In Me.ColumnEditValues(selCol)
            ' An item-level Combobox still takes its values from the column's list; there is no
            ' per-item list.
            If item = "?" Then
              CboOverlay.Items.Add(ConstManualInputText)
            Else
              CboOverlay.Items.Add(item)
            End If
          Next
          CboOverlay.Visible = True
          CboOverlay.DroppedDown = True
          Return
        End If

        TxtOverlay.Visible = True
        ' Focus lets LostFocus hide the box when the user clicks away, and SelectAll makes typing
        ' replace the old text.
        TxtOverlay.Focus()
        TxtOverlay.SelectAll()
      End If
    End If
  End Sub
#End Region

#Region "Properties"

#Region "Column Wide Properties"

  ''' <summary>
  ''' Default property, so list(2) = True marks column 2 editable. The setters here add the key on
  ''' first use and overwrite it afterwards.
  ''' </summary>
  Default Public Property IsEditableColumn(ByVal ColumnIndex As Integer) As Boolean
    Get
      If Me.oEditableColumn.ContainsKey(ColumnIndex) Then
        Return Me.oEditableColumn(ColumnIndex)
      Else
        Return False
      End If
    End Get
    Set(ByVal value As Boolean)
      If Me.oEditableColumn.ContainsKey(ColumnIndex) Then
        Me.oEditableColumn(ColumnIndex) = value
      Else
        Me.oEditableColumn.Add(ColumnIndex, value)
      End If
    End Set
  End Property

  Public Property IsNumericalOnlyColumn(ByVal ColumnIndex As Integer) As Boolean
    Get
      If Me.oIsNumericalOnlyColumn.ContainsKey(ColumnIndex) Then
        Return Me.oIsNumericalOnlyColumn(ColumnIndex)
      Else
        Return False
      End If
    End Get
    Set(ByVal value As Boolean)
      If Me.oIsNumericalOnlyColumn.ContainsKey(ColumnIndex) Then
        Me.oIsNumericalOnlyColumn(ColumnIndex) = value
      Else
        Me.oIsNumericalOnlyColumn.Add(ColumnIndex, value)
      End If
    End Set
  End Property

  Public Property ColumnEditValues(ByVal ColumnIndex As Integer) As String()
    Get
      If Me.oColumnEditValues.ContainsKey(ColumnIndex) Then
        Return Me.oColumnEditValues(ColumnIndex)
      Else
        ' Nothing when no values were set for the column.
        Return Nothing
      End If
    End Get
    Set(ByVal value As String())
      If Me.oColumnEditValues.ContainsKey(ColumnIndex) Then
        Me.oColumnEditValues(ColumnIndex) = value
      Else
        Me.oColumnEditValues.Add(ColumnIndex, value)
      End If
    End Set
  End Property

  Public Property ColumnEditStyle(ByVal ColumnIndex As Integer) As EditStyle
    Get
      If Me.oColumnEditStyle.ContainsKey(ColumnIndex) Then
        Return Me.oColumnEditStyle(ColumnIndex)
      Else
        Return EditStyle.TextBox
      End If
    End Get
    Set(ByVal value As EditStyle)
      If Me.oColumnEditStyle.ContainsKey(ColumnIndex) Then
        Me.oColumnEditStyle(ColumnIndex) = value
      Else
        Me.oColumnEditStyle.Add(ColumnIndex, value)
      End If
    End Set
  End Property
#End Region

#Region "Item Wide Properties"
  Public Property ItemEditStyle(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer) As EditStyle
    Get
      'The sub dictionary containes the item edit style, where the key is the row index and the value is the edit style
      If Me.oItemEditStyle.ContainsKey(ColumnIndex) Then
        ' Only a Combobox setting changes anything, because an unset item also gets TextBox.
        Dim oValNotExisting As EditStyle = EditStyle.TextBox

        'get the edit style sub dictionary
        Dim oSubDic As Dictionary(Of Integer, EditStyle) = Me.oItemEditStyle(ColumnIndex)
        'read the edit style for the given item
        If oSubDic.ContainsKey(RowIndex) Then
          Return oSubDic(RowIndex)
        Else
          'return the text box edit style as default, if no other properties was set
          Return oValNotExisting
        End If
      Else
        Return EditStyle.TextBox
      End If
    End Get
    Set(ByVal value As EditStyle)
      Dim oSubDic As Dictionary(Of Integer, EditStyle)
      If Me.oItemEditStyle.ContainsKey(ColumnIndex) Then
        'get the edit style sub dictionary
        oSubDic = Me.oItemEditStyle(ColumnIndex)
        'set the edit style for the given item
        If oSubDic.ContainsKey(RowIndex) Then
          oSubDic(RowIndex) = value
        Else
          oSubDic.Add(RowIndex, value)
        End If
      Else
        'Main dictionary doesn't contain the given column-> create a new sub dictionary
        oSubDic = New Dictionary(Of Integer, EditStyle)
        'add value with the given key to the sub dictionary
        oSubDic.Add(RowIndex, value)
        'add the sub dictionary to the column -> RowDictionary map
        Me.oItemEditStyle.Add(ColumnIndex, oSubDic)
      End If
    End Set
  End Property

  Public Property IsNumericalOnlyItem(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer) As Boolean
    Get
      'The sub dictionary containes the numerical only flag, where the key is the row index and the value is if the item accepts numbers only
      If Me.oIsNumericalOnlyItem.ContainsKey(ColumnIndex) Then
        'get the numerical only sub dictionary
        Dim oSubDic As Dictionary(Of Integer, Boolean) = Me.oIsNumericalOnlyItem(ColumnIndex)
        'read the numerical only flag for the given item
        If oSubDic.ContainsKey(RowIndex) Then
          Return oSubDic(RowIndex)
        Else
          Return False
        End If
      Else
        Return False
      End If
    End Get
    Set(ByVal value As Boolean)
      Dim oSubDic As Dictionary(Of Integer, Boolean)
      If Me.oIsNumericalOnlyItem.ContainsKey(ColumnIndex) Then
        'get the numerical only sub dictionary
        oSubDic = Me.oIsNumericalOnlyItem(ColumnIndex)
        'set the numerical only flag for the given item
        If oSubDic.ContainsKey(RowIndex) Then
          oSubDic(RowIndex) = value
        Else
          oSubDic.Add(RowIndex, value)
        End If
      Else
        'Main dictionary doesn't contain the given column-> create a new sub dictionary
        oSubDic = New Dictionary(Of Integer, Boolean)
        'add value with the given key to the sub dictionary
        oSubDic.Add(RowIndex, value)
        'add the sub dictionary to the column -> RowDictionary map
        Me.oIsNumericalOnlyItem.Add(ColumnIndex, oSubDic)
      End If
    End Set
  End Property
#End Region

#End Region

#Region "Methods"
  Private Sub CboOverlay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ' The Visible check ignores index changes raised while the overlay is hidden. Otherwise every
    ' selection commits at once, with no confirm step.
    If CboOverlay.Visible = True Then ValidateEditedField()
  End Sub

  Private Sub TxtOverlay_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    ' Enter commits; Escape hides the box without writing.
    If (e.KeyCode = Keys.Enter) Then
      ValidateEditedField()
    ElseIf (e.KeyCode = Keys.Escape) Then
      TxtOverlay.Visible = False
    End If
  End Sub

  Private Sub TxtOverlay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Leaving the box discards the edit; only Enter writes it.
    TxtOverlay.Visible = False
  End Sub

  Private Sub CboOverlay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    CboOverlay.Visible = False
  End Sub

  Private Sub ValidateEditedField()
    ' Nothing is written if the selection was cleared in the meantime.
    If SelectedItems.Count = 1 Then
      If TxtOverlay.Visible = True Then
        SelectedItems.Item(0).SubItems(selCol).Text = TxtOverlay.Text
        TxtOverlay.Visible = False
        CboOverlay.Visible = False
      Else
        If CboOverlay.Text = ConstManualInputText Then
          'hide combobox and open textbox for manual input
          CboOverlay.Visible = False
          ' The text box still holds the cell's text from the double-click, selected for
          ' replacement.
          TxtOverlay.Visible = True
          TxtOverlay.Focus()
          TxtOverlay.SelectAll()
        Else
          SelectedItems.Item(0).SubItems(selCol).Text = CboOverlay.Text
          TxtOverlay.Visible = False
          CboOverlay.Visible = False
        End If
      End If
    End If
  End Sub

#End Region

End Class
