''' <summary>
''' Lets a DataGridView column edit dates with a drop-down picker instead of free text. The cell
''' tells the grid to use CalendarEditingControl as its editor and DateTime as its value type, and
''' shows dates as "dd/MMM/yyyy". When editing starts, the cell seeds the picker with its own date,
''' or with today's date if the cell is empty. Each change in the picker flags the control as
''' changed and marks the grid's current cell dirty, so the grid knows there is an edit to commit.
''' </summary>
Public Class CalendarCell
    Inherits DataGridViewTextBoxCell
    Public Sub New()
        ' Sets the display format used while the cell is not being edited; it matches the picker's
        ' CustomFormat.
        Me.Style.Format = "dd/MMM/yyyy"
    End Sub 'New

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, _
        ByVal initialFormattedValue As Object, ByVal _
        dataGridViewCellStyle As DataGridViewCellStyle)

        Try
            ' The base call runs before the picker's Value is set.
            MyBase.InitializeEditingControl(rowIndex, _
            initialFormattedValue, dataGridViewCellStyle)

            ' This cast holds because EditType names CalendarEditingControl as the type the grid
            ' creates for editing.
            Dim ctl As CalendarEditingControl = _
            CType(DataGridView.EditingControl, _
            CalendarEditingControl)

            ' A null, DBNull or empty value starts the picker on the new-row default date; .Date
            ' drops any time part.
            If Me.Value Is Nothing OrElse IsDBNull(Me.Value) OrElse Me.Value.ToString().Length = 0 Then
                ctl.Value = CDate(Me.DefaultNewRowValue)
            Else
                ctl.Value = CDate(Me.Value).Date
            End If
        Catch ex As Exception
        End Try
    End Sub 'InitializeEditingControl


    ''' <summary>
    ''' The grid reads this to decide which control to host while the cell is edited.
    ''' </summary>
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(DateTime)
        End Get
    End Property

    ''' <summary>
    ''' Today's date at midnight; it is also the fallback when an empty cell starts editing.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return DateTime.Now.Date
        End Get
    End Property

End Class


''' <summary>
''' A DateTimePicker that the grid hosts over a CalendarCell while it is being edited.
''' </summary>
Public Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl


    Dim dataGridViewControl As DataGridView
    ''' <summary>
    ''' Set to True by OnValueChanged; the grid reads and resets it through
    ''' EditingControlValueChanged.
    ''' </summary>
    Dim valueIsChanged As Boolean = False
    Dim rowIndexNum As Integer

    Public Sub New()
        ' Same pattern as the cell's Style.Format, so the date looks the same while editing.
        Me.CustomFormat = "dd/MMM/yyyy"
        Me.Format = DateTimePickerFormat.Custom
    End Sub


    Public Property EditingControlFormattedValue() As Object _
    Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' Returns the short date string in the current culture, not the "dd/MMM/yyyy" pattern
            ' shown in the picker.
            Return Value.ToShortDateString()
        End Get
        Set(ByVal value As Object)
            ' Values that are not strings are ignored; DateTime.Parse reads strings using the
            ' current culture.
            If TypeOf value Is String Then
                Me.Value = DateTime.Parse(CType(value, String))
            End If
        End Set
    End Property

    Public Function GetEditingControlFormattedValue(ByVal context As  _
    DataGridViewDataErrorContexts) As Object _
    Implements IDataGridViewEditingControl.GetEditingControlFormattedValue

        ' Returns Value.ToString(), which includes the time part; context is not used.
        Return Value.ToString()
    End Function

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As  _
    DataGridViewCellStyle) _
    Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl


        Me.Font = dataGridViewCellStyle.Font
        ' These two colours only affect the drop-down month calendar, not the text part of the
        ' picker.
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor

    End Sub

    Public Property EditingControlRowIndex() As Integer _
    Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set
    End Property

    Public Function EditingControlWantsInputKey(ByVal key As  _
   Keys, ByVal dataGridViewWantsInputKey As Boolean) As  _
   Boolean Implements  _
   IDataGridViewEditingControl.EditingControlWantsInputKey

        ' Masking with KeyCode drops modifier bits, so Shift+Left matches Left. The picker keeps
        ' navigation keys for moving between date parts. Any other key stays with the picker only
        ' when the grid does not want it.
        Select Case key And Keys.KeyCode
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, _
             Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                Return Not dataGridViewWantsInputKey
        End Select
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As  _
    Boolean) Implements  _
    IDataGridViewEditingControl.PrepareEditingControlForEdit

    End Sub

    Public ReadOnly Property RepositionEditingControlOnValueChange() _
    As Boolean Implements  _
    IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' The picker's size does not depend on its value, so the grid never needs to move it.
            Return False
        End Get
    End Property


    Public Property EditingControlDataGridView() As DataGridView _
    Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get
        Set(ByVal value As DataGridView)
            dataGridViewControl = value
        End Set
    End Property

    Public Property EditingControlValueChanged() As Boolean _
    Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor() As Cursor _
    Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Protected Overrides Sub OnValueChanged(ByVal eventargs As  _
    EventArgs)

        ' The flag is set before the grid is notified, so the grid sees a change when it checks.
        ' The base call then raises ValueChanged for any other handlers.
        valueIsChanged = True
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)

    End Sub


End Class
