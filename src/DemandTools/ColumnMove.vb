Imports System.Windows.Forms

''' <summary>
''' After the dialog closes, the caller reads OK_Pressed and NewColumnLocation.
''' </summary>
Public Class ColumnMove
    ''' <summary>
    ''' Only the two button handlers change this flag, so it stays False unless Move is clicked;
    ''' check it before trusting NewColumnLocation.
    ''' </summary>
    Public OK_Pressed As Boolean = False
    ''' <summary>
    ''' Nullable, so an unset position is distinct from a real position at (0, 0).
    ''' </summary>
    Private m_location As Point?
    Private m_InitialValue As Integer = 1

    ''' <summary>
    ''' Passes one style manager to all five styled controls; the form keeps no copy of it.
    ''' </summary>
    Public WriteOnly Property VisualStyleManager() As Janus.Windows.Common.VisualStyleManager
        Set(ByVal value As Janus.Windows.Common.VisualStyleManager)
            UiButtonCancel.VisualStyleManager = value
            UiButtonMove.VisualStyleManager = value
            UiGroupBox1.VisualStyleManager = value
            UiGroupBox2.VisualStyleManager = value
            IntegerUpDown1.VisualStyleManager = value
        End Set
    End Property

    Public WriteOnly Property LastColumn() As Integer
        Set(ByVal value As Integer)
            ' Positions run from 1, the designer minimum, to this value.
            IntegerUpDown1.Maximum = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored field, not the spin box, so it reports the value last set
    ''' rather than the user's later edit.
    ''' </summary>
    Public Property InitialValue() As Integer
        Get
            Return m_InitialValue
        End Get
        Set(ByVal value As Integer)
            IntegerUpDown1.Value = value
            m_InitialValue = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the spin box directly, so it returns the user's choice instead of InitialValue.
    ''' </summary>
    Public ReadOnly Property NewColumnLocation() As Integer
        Get
            Return IntegerUpDown1.Value
        End Get
    End Property

    ''' <summary>
    ''' Used only in Load, so it must be set before the form is shown.
    ''' </summary>
    Public WriteOnly Property NewLocation() As Point
        Set(ByVal value As Point)
            m_location = value
        End Set
    End Property

    ' *******************************************************************************
    Private Sub UiButtonMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonMove.Click
        ' Closing with the window button leaves OK_Pressed False, as Cancel does.
        OK_Pressed = True
        Me.Close()
    End Sub

    Private Sub UiButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        ' Cleared explicitly, so a reused instance does not keep an earlier True.
        OK_Pressed = False
        Me.Close()
    End Sub

    Private Sub ColumnMove_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without NewLocation the form keeps its normal start position.
        If m_location.HasValue Then
            Me.Location = m_location.Value
        End If

    End Sub

End Class
