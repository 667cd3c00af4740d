' Hosts a NumericUpDown spinner as the editor of a DataGridView column that stores Decimal values.
' The column installs the cell as its template, and the cell tells the grid which editing control
' type to create and which value type to keep. The grid gives the editing control its DataGridView
' and row index before InitializeEditingControl copies the cell's value into it. From then on,
' each spinner change marks the cell dirty through that stored grid reference. On commit, the grid
' reads the value back as a "#.##" string.
#Region "DataGridViewColumn"

Public Class NumericUpDownColumn : Inherits DataGridViewColumn

    Public Sub New()
        ' Every cell added to this column is cloned from the NumericUpDownCell passed here as the
        ' template.
        MyBase.New(New NumericUpDownCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' A Nothing template goes straight to the base; any other template must pass the type
            ' check against NumericUpDownCell before it is stored.
            If Not value Is Nothing AndAlso Not value.[GetType]().IsAssignableFrom(GetType(NumericUpDownCell)) Then
                Throw New InvalidCastException("Musi być NumericUpDownCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

End Class

#End Region

#Region "DataGridViewCell"

Public Class NumericUpDownCell : Inherits DataGridViewTextBoxCell

    ''' <summary>
    ''' With "#.##", a stored 1234.567 displays as "1234.57", rounded to at most two decimals with
    ''' no forced trailing zeros.
    ''' </summary>
    Public Sub New()
        ' ustawienie domyślnego formatowania
        Style.Format = "#.##"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' Set the value of the editing control to the current cell value.
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        ' EditType asks the grid for a NumericUpDownEditingControl; Mono's grid hands a text box
        ' instead, and the value is then edited as text.
        Dim ctl As NumericUpDownEditingControl = TryCast(DataGridView.EditingControl, NumericUpDownEditingControl)
        If ctl IsNot Nothing Then ctl.Value = CDec(Me.Value)
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(NumericUpDownEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            ' Decimal is the type the grid parses the editor's formatted text back into when the
            ' edit is committed.
            Return GetType(Decimal)
        End Get
    End Property


    Public Overrides ReadOnly Property DefaultNewRowValue() As Object

        Get
            ' A new row starts at zero, boxed as Integer; CDec in InitializeEditingControl turns
            ' it into a Decimal for the spinner.
            Return 0
        End Get

    End Property

End Class

#End Region

#Region "DataGridViewEditingControl"

Friend Class NumericUpDownEditingControl : Inherits NumericUpDown : Implements IDataGridViewEditingControl

    ''' <summary>
    ''' Set by the grid before editing begins; OnValueChanged uses it to report changes.
    ''' </summary>
    Private dataGridViewControl As DataGridView
    ''' <summary>
    ''' True once the spinner value has changed, so the grid knows there is a value to commit.
    ''' </summary>
    Private valueIsChanged As Boolean = False
    Private rowIndexNum As Integer


    ''' <summary>
    ''' Minimum stays at the NumericUpDown default, so the spinner steps through whole numbers up to
    ''' 9999999.
    ''' </summary>
    Public Sub New()
        Me.TextAlign = HorizontalAlignment.Right
        Me.ThousandsSeparator = False
        Me.DecimalPlaces = 0
        Me.Maximum = 9999999
    End Sub

    ' Implements the IDataGridViewEditingControl.EditingControlFormattedValue property.
    Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' Uses the same "#.##" pattern as the cell, so the text the grid reads back matches
            ' the cell's display format.
            Return Me.Value.ToString("#.##")
        End Get
        Set(ByVal value As Object)
            ' Only a boxed Decimal is accepted, and it round-trips through its string form. Any
            ' other input, such as text, leaves the spinner unchanged.
            If TypeOf value Is Decimal Then
                Me.Value = Decimal.Parse(CStr(value))
            End If
        End Set
    End Property

    ' Implements the 
    ' IDataGridViewEditingControl.GetEditingControlFormattedValue method.
    Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object _
        Implements IDataGridViewEditingControl.GetEditingControlFormattedValue

        Return Me.Value.ToString("#.##")
    End Function

    ' Implements the 
    ' IDataGridViewEditingControl.ApplyCellStyleToEditingControl method.
    Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) _
        Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl

        ' Copies the cell's font and colours so the editor looks like the cell it covers.
        Me.Font = dataGridViewCellStyle.Font
        Me.ForeColor = dataGridViewCellStyle.ForeColor
        Me.BackColor = dataGridViewCellStyle.BackColor
    End Sub

    ' Implements the IDataGridViewEditingControl.EditingControlRowIndex 
    ' property.
    Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set
    End Property

    ' Implements the IDataGridViewEditingControl.EditingControlWantsInputKey 
    ' method.
    Function EditingControlWantsInputKey(ByVal key As Keys, _
        ByVal dataGridViewWantsInputKey As Boolean) As Boolean _
        Implements IDataGridViewEditingControl.EditingControlWantsInputKey

        ' Let the NumericUpDown handle the keys listed.
        Select Case key And Keys.KeyCode
            ' Matching keys leave the Select and reach Return True, so the spinner keeps them for
            ' moving and stepping. Every other key, such as Tab or Enter, goes to the grid,
            ' whatever dataGridViewWantsInputKey says.
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, _
                Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
            Case Else
                Return False
        End Select
        Return True
    End Function

    ' Implements the IDataGridViewEditingControl.PrepareEditingControlForEdit 
    ' method.
    Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) _
        Implements IDataGridViewEditingControl.PrepareEditingControlForEdit

        ' No preparation needs to be done.
    End Sub

    ' Implements the IDataGridViewEditingControl.RepositionEditingControlOnValueChange 
    ' property.
    ReadOnly Property RepositionEditingControlOnValueChange() As Boolean _
        Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange

        Get
            ' The editor keeps its position and size when the value changes.
            Return False
        End Get
    End Property

    ' Implements the IDataGridViewEditingControl.EditingControlDataGridView 
    ' property.
    Property EditingControlDataGridView() As DataGridView _
        Implements IDataGridViewEditingControl.EditingControlDataGridView

        Get
            Return dataGridViewControl
        End Get
        Set(ByVal value As DataGridView)
            dataGridViewControl = value
        End Set
    End Property

    ' Implements the IDataGridViewEditingControl.EditingControlValueChanged 
    ' property.
    Property EditingControlValueChanged() As Boolean _
        Implements IDataGridViewEditingControl.EditingControlValueChanged

        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property

    ' Implements the IDataGridViewEditingControl.EditingPanelCursor property.
    ReadOnly Property EditingPanelCursor() As Cursor _
        Implements IDataGridViewEditingControl.EditingPanelCursor

        Get
            Return MyBase.Cursor
        End Get
    End Property

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        ' Notify the DataGridView that the contents of the cell
        ' have changed.
        valueIsChanged = True
        ' The flag is set first, so the grid sees a pending change when it reacts to the dirty
        ' notice. This needs EditingControlDataGridView to have been set by the grid.
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub

End Class
#End Region
