Imports MySql.Data.MySqlClient
Imports POSMySQL.POSControl

Namespace BackOfficeSettingSQL

    Public Class BackOfficeSettingSQL

        ''' <summary>
        ''' Each member's number is the SystemTypeID used in both LinkToOtherSystem and
        ''' OtherSystemFeature; CInt(systemType) sends that number, so renumbering a member changes
        ''' which rows are read or updated.
        ''' </summary>
        Public Enum OtherSystemType
            BuzzeBee = 1
            ValueDesign = 2
            iNetLoga = 3
        End Enum

        ''' <summary>
        ''' Returns one row per linked system, ordered by SystemTypeID, whether or not it is
        ''' available; an empty table gives an empty DataTable.
        ''' </summary>
        Public Shared Function ListLinkToOtherSystemFeature(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection) As DataTable
            Return dbUtil.List("SELECT SystemTypeID, IsAvailable FROM LinkToOtherSystem ORDER BY SystemTypeID", objCnn)
        End Function

        ''' <summary>
        ''' Touches LinkToOtherSystem only; a SystemTypeID with no row changes nothing and raises no
        ''' error, since the affected-row count is discarded, and isAvailable is stored as given
        ''' without a 0 or 1 check.
        ''' </summary>
        Public Shared Sub OtherSystem_SetAvailableFeature(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection, ByVal systemType As OtherSystemType, ByVal isAvailable As Integer)
            dbUtil.sqlExecute("UPDATE LinkToOtherSystem SET IsAvailable = @IsAvailable WHERE SystemTypeID = @SystemTypeID", objCnn,
                              New MySqlParameter("@IsAvailable", isAvailable), New MySqlParameter("@SystemTypeID", CInt(systemType)))
        End Sub

        Public Shared Sub OtherSystem_SetFeatureForBuzzeBee(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection, ByVal isOn As Integer)
            SetFeatureForSystem(dbUtil, objCnn, OtherSystemType.BuzzeBee, isOn)
        End Sub

        Public Shared Sub OtherSystem_SetFeatureForValueDesign(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection, ByVal isOn As Integer)
            SetFeatureForSystem(dbUtil, objCnn, OtherSystemType.ValueDesign, isOn)
        End Sub

        Public Shared Sub OtherSystem_SetFeatureForiNetLoga(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection, ByVal isOn As Integer)
            SetFeatureForSystem(dbUtil, objCnn, OtherSystemType.iNetLoga, isOn)
        End Sub

        ''' <summary>
        ''' The three per-system wrappers all come here; it sets IsOn on every OtherSystemFeature
        ''' row with that SystemTypeID, so several feature rows of one system switch together.
        ''' </summary>
        Private Shared Sub SetFeatureForSystem(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection, ByVal systemType As OtherSystemType, ByVal isOn As Integer)
            dbUtil.sqlExecute("UPDATE OtherSystemFeature SET IsOn = @IsOn WHERE SystemTypeID = @SystemTypeID", objCnn,
                              New MySqlParameter("@IsOn", isOn), New MySqlParameter("@SystemTypeID", CInt(systemType)))
        End Sub

    End Class

End Namespace
