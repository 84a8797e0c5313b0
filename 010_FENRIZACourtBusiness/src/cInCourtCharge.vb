''' <summary>
''' Exposes a charge's prosecutor status as a lookup description while storing only its code. The
''' setter turns a description back into a code, and the getter turns the stored code into a
''' description through the "ProsecutorChargeStatus" lookup list.
''' </summary>
Public Class cInCourtCharge

    Private _globals As cGlobal = FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
    Private _db As SharedRemoting.FENRIZADataBase = FENRIZA.Court.Business.CourtDataLayer.DataBaseShared
    ''' <summary>
    ''' Holds the lookup code, never the description. It starts empty until the setter runs.
    ''' </summary>
    Private _prosecutorStatus As String = String.Empty

    Public Property ProsecutorStatus() As String
        Get
            Return _globals.Lookups.GetByCode(Me._prosecutorStatus, "ProsecutorChargeStatus").Description
        End Get
        Set(ByVal value As String)
            ' A value of zero or one characters is stored as a code without any lookup.
            If value.Length > 1 Then
                Dim pcs As cLookup = _globals.Lookups.GetByDescription(value, "ProsecutorChargeStatus")
                If pcs IsNot Nothing Then
                    _prosecutorStatus = pcs.Code
                Else
                    ' This fallback runs when GetByDescription finds nothing. It scans the lookup
                    ' table case-insensitively, and if no row matches, the previous code is left
                    ' unchanged.
                    Using pcsTable As DataTable = _globals.Lookups.ProsecutorChargeStatus.ToTable()
                        For Each pcsrow As DataRow In pcsTable.Rows
                            If String.Equals(pcsrow("Description").ToString(), value, StringComparison.CurrentCultureIgnoreCase) Then
                                Me._prosecutorStatus = pcsrow("Code").ToString()
                                Exit For
                            End If
                        Next
                    End Using
                End If
            Else
                _prosecutorStatus = value
            End If
        End Set
    End Property

End Class
