Namespace My.Resources

    Partial Module Resources
        ''' <summary>
        ''' The font of frmOtherOutStockData's labels and boxes (its sibling list, frmOtherInStockData,
        ''' sets Tahoma in the same places).
        ''' </summary>
        Friend ReadOnly Property FontName() As String
            Get
                Return "Tahoma"
            End Get
        End Property
    End Module

End Namespace
