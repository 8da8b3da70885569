''' <summary>
''' Abstract DataGridView column that stores an IME mode and a maximum length next to the cell
''' template its subclasses pass in. This class only stores them, with defaults of NoControl and 0.
''' </summary>
Public MustInherit Class TextBoxColumnBase
    Inherits DataGridViewColumn

    Private _imeMode As ImeMode = ImeMode.NoControl
    Private _maxLength As Integer = 0

    Public Sub New(ByVal agvcCellTemplate As DataGridViewCell)

        MyBase.New(agvcCellTemplate)
        _imeMode = ImeMode.NoControl
        _maxLength = 0

    End Sub

    Public Property imeMode() As ImeMode
        Get
            Return _imeMode
        End Get
        Set(ByVal value As ImeMode)
            _imeMode = value
        End Set
    End Property

    Public Property maxLength() As Integer
        Get
            Return _maxLength
        End Get
        Set(ByVal value As Integer)
            _maxLength = value
        End Set
    End Property

End Class
