Namespace LORVAVEX.MINETRA.WinForms.Common
    Partial Public MustInherit Class BaseMenuOptions
        ''' <summary>Los parámetros de la opción (ParameterList) con el nombre que usan las opciones de los satélites.</summary>
        Protected ReadOnly Property m_ParameterList As List(Of String)
            Get
                Return ParameterList
            End Get
        End Property
    End Class
End Namespace
