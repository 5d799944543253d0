Imports System.Data
Imports MySql.Data.MySqlClient
Imports POSMySQL.POSControl


Partial Class Preferences_LinkOtherSystemFeature
    Inherits System.Web.UI.Page

    Dim dbUtil As New POSMySQL.POSControl.CDBUtil
    Dim objCnn As New MySqlConnection

    Dim staffID As Integer = 1
    Dim dtLangData As DataTable
    Dim strLangColumnName As String = "Lang2"
    Dim FormatObject As New FormatClass
   

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dvAccessDenied.InnerHtml = ""
        ' CInt of a Boolean gives -1 or 0, so the first comparison holds either way and access
        ' turns on the LinkOtherSystemFeature session flag together with StaffID 1, or on the
        ' ForTestData app setting being "1"; otherwise the whole content panel is hidden.
        If (CInt(User.Identity.IsAuthenticated) <= 0 And Session("LinkOtherSystemFeature") And Session("StaffID") = 1) Or (System.Configuration.ConfigurationManager.AppSettings("ForTestData") = "1") Then
            Try

                ' The connection is opened on every request, postbacks included, because
                ' cmdSubmit_Click reuses objCnn; Page_Unload closes it.
                objCnn = dbUtil.EstablishConnection()

                ' Labels and radio states are loaded only on the first request; on a postback the
                ' posted choices must survive, so reloading them here would overwrite what the
                ' user picked before cmdSubmit_Click runs.
                If Page.IsPostBack = False Then
                    SetTextInLabel()
                    dvUpdateText.InnerHtml = ""
                    dvErrorMsg.InnerHtml = ""

                    RefreshCurrentLinkOtherSystemFeature()

                End If

            Catch ex As Exception
                ' The full exception text, stack trace included, is written into the error area.
                dvErrorMsg.InnerHtml = ex.ToString
            End Try
        Else
            dvAccessDenied.InnerHtml = "Access Denied"
            showContent.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows one table row per other-system type found in the listed settings and sets its Yes/No
    ''' radio pair from that type's IsAvailable value.
    ''' </summary>
    Private Sub RefreshCurrentLinkOtherSystemFeature()
        Dim dt As DataTable, row() As DataRow

        dt = BackOfficeSettingSQL.BackOfficeSettingSQL.ListLinkToOtherSystemFeature(dbUtil, objCnn)

        ' With no settings rows at all, every feature row and the Update button are hidden, so
        ' nothing can be submitted.
        If dt.Rows.Count = 0 Then
            trBuzzeBee.Visible = False
            trValueDesign.Visible = False
            triNetLoga.Visible = False
            cmdSubmit.Visible = False
            Exit Sub
        End If


        ' Only the first matching row is read; a missing type hides its table row, which also
        ' makes cmdSubmit_Click skip that type.
        row = dt.Select("SystemTypeID = " & BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystemType.BuzzeBee)
        If row.Length = 0 Then
            trBuzzeBee.Visible = False
        Else
            trBuzzeBee.Visible = True
            ' Only an IsAvailable of exactly 1 selects Yes; any other value, such as 0 or 2,
            ' selects No.
            If row(0)("IsAvailable") = 1 Then
                optBuzzeBeeYes.Checked = True
                optBuzzeBeeNo.Checked = False
            Else
                optBuzzeBeeYes.Checked = False
                optBuzzeBeeNo.Checked = True
            End If
        End If

        row = dt.Select("SystemTypeID = " & BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystemType.ValueDesign)
        If row.Length = 0 Then
            trValueDesign.Visible = False
        Else
            trValueDesign.Visible = True
            If row(0)("IsAvailable") = 1 Then
                optValueDesignYes.Checked = True
                optValueDesignNo.Checked = False
            Else
                optValueDesignYes.Checked = False
                optValueDesignNo.Checked = True
            End If
        End If


        row = dt.Select("SystemTypeID = " & BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystemType.iNetLoga)
        If row.Length = 0 Then
            triNetLoga.Visible = False
        Else
            triNetLoga.Visible = True
            If row(0)("IsAvailable") = 1 Then
                optiNetLogaYes.Checked = True
                optiNetLogaNo.Checked = False
            Else
                optiNetLogaYes.Checked = False
                optiNetLogaNo.Checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closes the connection opened in Page_Load, including when the request ended with access
    ''' denied.
    ''' </summary>
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        objCnn.Close()
    End Sub

    Private Sub SetTextInLabel()
        lblHeader.Text = "Link To Other System Feature"
        lblFeautreName.Text = "Other System Feature"
        lblValue.Text = "Value"

        lblBuzzeBee.Text = "BuzzeBee (Online Payment and Redeem Point)"
        lblValueDesign.Text = "ValueDesign (Cash Card)"
        lbliNetLoga.Text = "iNet (Loga)"

        cmdSubmit.Text = "Update"

    End Sub

    ''' <summary>
    ''' Saves only the systems whose rows are visible, that is, those present in the settings when
    ''' the page was first loaded.
    ''' </summary>
    Protected Sub cmdSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSubmit.Click

        dvUpdateText.InnerText = ""
        dvErrorMsg.InnerHtml = ""

        Try
            Dim tmpOption As Integer
            ' The Yes radio maps to 1 and No maps to 0, and the same value feeds both calls below.
            If trBuzzeBee.Visible = True Then
                If optBuzzeBeeYes.Checked = True Then
                    tmpOption = 1
                Else
                    tmpOption = 0

                End If
                ' Each system gets two writes in this order: its availability flag, then its
                ' system-specific feature setting.
                BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystem_SetAvailableFeature(dbUtil, objCnn, BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystemType.BuzzeBee, tmpOption)
                BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystem_SetFeatureForBuzzeBee(dbUtil, objCnn, tmpOption)
            End If

            If trValueDesign.Visible Then
                If optValueDesignYes.Checked = True Then
                    tmpOption = 1
                Else
                    tmpOption = 0

                End If
                BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystem_SetAvailableFeature(dbUtil, objCnn, BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystemType.ValueDesign, tmpOption)
                BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystem_SetFeatureForValueDesign(dbUtil, objCnn, tmpOption)
            End If


            If triNetLoga.Visible Then
                If optiNetLogaYes.Checked = True Then
                    tmpOption = 1
                Else
                    tmpOption = 0

                End If
                BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystem_SetAvailableFeature(dbUtil, objCnn, BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystemType.iNetLoga, tmpOption)
                BackOfficeSettingSQL.BackOfficeSettingSQL.OtherSystem_SetFeatureForiNetLoga(dbUtil, objCnn, tmpOption)
            End If
        Catch ex As Exception
            dvErrorMsg.InnerHtml = ex.ToString
            ' Leaving here skips the "Updated" timestamp, so it appears only when every write
            ' succeeded.
            Exit Sub
        End Try

        ' The timestamp comes from the database server's clock, and "F" renders it as a full long
        ' date with long time.
        Dim posdate As Date = POSDBSQLFront.POSUtilSQL.GetServerCurrentDateTime(dbUtil, objCnn)
        dvUpdateText.InnerHtml = "Updated " & posdate.ToString("F") & "<hr size=""0"">"


    End Sub

End Class
