Namespace My.Resources

    Partial Module Resources
        ''' <summary>
        ''' The font of frmInventoryProfitData's labels and boxes (its sibling lists,
        ''' frmInventoryLossData and frmGoodTransferData, set Tahoma in the same places).
        ''' </summary>
        Friend ReadOnly Property FONT_NAME() As String
            Get
                Return "Tahoma"
            End Get
        End Property
    End Module

End Namespace
