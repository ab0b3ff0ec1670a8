''' <summary>
''' A dialog that asks for either an integer in a numeric up-down control or a regular-expression
''' string in a text box, chosen by useText. Maximum, Minimum and Value pass straight through to the
''' up-down control, converting its Decimal values with CInt. Callers read Status after the form
''' closes: OK sets it True, Cancel sets it False, and closing any other way leaves its previous
''' value.
''' </summary>
Public Class Dedupe_GetNumber
    Dim m_status As Boolean = False
    Dim m_UseText As Boolean = False

    Public Property Maximum() As Integer
        Get
            Return CInt(Me.NumericUpDownValue.Maximum)
        End Get
        Set(Value As Integer)
            Me.NumericUpDownValue.Maximum = Value
        End Set
    End Property

    Public Property Minimum() As Integer
        Get
            Return CInt(Me.NumericUpDownValue.Minimum)
        End Get
        Set(Value As Integer)
            Me.NumericUpDownValue.Minimum = Value
        End Set
    End Property

    Public Property Value() As Integer
        Get
            Return CInt(Me.NumericUpDownValue.Value)
        End Get
        Set(Value As Integer)
            ' NumericUpDown throws ArgumentOutOfRangeException for values outside its bounds, so
            ' set Minimum and Maximum first.
            Me.NumericUpDownValue.Value = Value
        End Set
    End Property

    Public Property useText() As Boolean
        Get
            Return Me.m_UseText
        End Get
        Set(Value As Boolean)
            Me.m_UseText = Value
            ' Only one input is shown at a time, but the hidden control keeps its contents, so
            ' both Value and RegExText can still be read.
            Me.TextBoxRegEx.Visible = Me.m_UseText
            Me.NumericUpDownValue.Visible = Not (Me.m_UseText)
        End Set
    End Property
    Public Property RegExText() As String
        Get
            Return Me.TextBoxRegEx.Text
        End Get
        Set(Value As String)
            Me.TextBoxRegEx.Text = Value
        End Set
    End Property
    Public Property Label() As String
        Get
            Return Me.Label1.Text
        End Get
        Set(Value As String)
            Me.Label1.Text = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(Value As String)
            Me.Text = Value
        End Set
    End Property

    Public ReadOnly Property Status() As Boolean
        Get
            Return Me.m_status
        End Get
    End Property

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.m_status = True
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.m_status = False
        Me.Close()
    End Sub
End Class
