Imports CrystalDecisions.Shared

''' <summary>
''' The report engine's margins are in twips (1/1440 inch), System.Drawing's in hundredths of an
''' inch: one hundredth is 14.4 twips.
''' </summary>
Public Class PrintingConverter

    Public Shared Function PageMarginsToMargins(ByVal margins As PageMargins) As System.Drawing.Printing.Margins
        With margins
            Return New System.Drawing.Printing.Margins(CInt(.leftMargin / 14.4), CInt(.rightMargin / 14.4), _
                                                       CInt(.topMargin / 14.4), CInt(.bottomMargin / 14.4))
        End With
    End Function

    Public Shared Function MarginsToPageMargins(ByVal margins As System.Drawing.Printing.Margins) As PageMargins
        With margins
            Return New PageMargins(CInt(.Left * 14.4), CInt(.Top * 14.4), CInt(.Right * 14.4), CInt(.Bottom * 14.4))
        End With
    End Function

End Class
