' Stand-in for the host program: one element of the path diagram, a variable, a path or a covariance.
Public Class PDElement
    Friend ReadOnly Kind As String
    Friend ReadOnly Names As String()
    Friend Endogenous As Boolean

    ''' <summary>The name of a covariance, a path's weight or an exogenous variable's variance; "" while unnamed.</summary>
    Public Property Value1 As String = ""
    ''' <summary>The name of an exogenous variable's mean or an endogenous variable's intercept; "" while unnamed.</summary>
    Public Property Value2 As String = ""

    Friend Sub New(kind As String, names As String(), values As String())
        Me.Kind = kind
        Me.Names = names
        If values.Length > 0 Then Value1 = values(0)
        If values.Length > 1 Then Value2 = values(1)
    End Sub

    Public Function IsCovariance() As Boolean
        Return Kind = "covariance"
    End Function

    Public Function IsPath() As Boolean
        Return Kind = "path"
    End Function

    Public ReadOnly Property IsExogenousVariable As Boolean
        Get
            Return Kind = "variable" AndAlso Not Endogenous
        End Get
    End Property

    Public ReadOnly Property IsEndogenousVariable As Boolean
        Get
            Return Kind = "variable" AndAlso Endogenous
        End Get
    End Property

    Friend ReadOnly Property Label As String
        Get
            If Kind = "variable" Then Return If(Endogenous, "endogenous ", "exogenous ") & Kind & " " & Names(0)
            Return Kind & " " & String.Join(If(IsPath(), " -> ", " <-> "), Names)
        End Get
    End Property
End Class
