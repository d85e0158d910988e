' Shows or hides menu items and enables a button on this control, based on login and
' exchange-limit settings passed in by the caller. The exchange-report method does nothing when
' the menu is dynamic. Otherwise it compares the user's login id with the member type joined to
' the trading code, and that decides which admin items appear. The other two methods each switch
' one control from a boolean. No state is kept between calls beyond the named controls, so the
' methods can be called in any order.
Imports System.Windows
Imports Microsoft.Windows.Controls
Imports Microsoft.Windows.Controls.Ribbon

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    Public Sub ShowHideExchangeReportMenu(ByVal pblnDynamicmenu As Boolean, ByVal pblnShowExchLimit As Boolean, ByVal pblnIS_USE As Boolean, ByVal gstrExchLimitMemType As String, ByVal pobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails, ByVal gstrExchLimitTrdCd As String)

        '--- Declare Local Variables ------------------------------------------------------------------------------

        Dim lstrExchLimitLoginId As String

        '--- Start Implementation ---------------------------------------------------------------------------------

        If pblnDynamicmenu = False Then

            ' For example, member type "C" and trading code "123" give "C123", which is later
            ' matched against the login id with both sides upper-cased.
            lstrExchLimitLoginId = gstrExchLimitMemType & gstrExchLimitTrdCd

            If pblnIS_USE = False Then

                Me.mntAdminZALVITROExchangeSurveillance.Visibility = Visibility.Collapsed

                ' A member type of "N" (either case) or empty, with a login id exactly equal to
                ' the trading code, hides exchange reports; this comparison is case-sensitive.
                If (UCase(gstrExchLimitMemType) = "N" OrElse gstrExchLimitMemType.Length = 0) AndAlso pobjUtilityLoginDetails.UserLoginId = gstrExchLimitTrdCd Then
                    Me.mntAdminExchangeReports.Visibility = Visibility.Collapsed
                Else
                    If UCase(pobjUtilityLoginDetails.UserLoginId) = UCase(lstrExchLimitLoginId) Then

                        ' For member type "C", every admin item is collapsed first, so only the
                        ' items made visible below stay shown.
                        If UCase(gstrExchLimitMemType) = "C" Then

                            For pintLoopCounter As Integer = 0 To Me.mntAdmin.Items.Count() - 1
                                Me.mntAdmin.Items(pintLoopCounter).Visibility = Visibility.Collapsed
                            Next

                            Me.mntAdminSendMessages.Visibility = Visibility.Visible

                        End If

                        Me.mntAdmin.Visibility = Visibility.Visible
                        Me.tabAdmin.Visibility = Visibility.Visible
                        Me.mntAdminExchangeReports.Visibility = Visibility.Visible
                        Me.mntAdminZALVITROExchangeSurveillance.Visibility = Visibility.Visible
                    Else
                        Me.mntAdminExchangeReports.Visibility = Visibility.Collapsed
                    End If

                End If

            Else

                ' When this flag is set, reports always show and surveillance always hides,
                ' whatever the login.
                Me.mntAdminExchangeReports.Visibility = Visibility.Visible
                Me.mntAdminZALVITROExchangeSurveillance.Visibility = Visibility.Collapsed

            End If

        End If

    End Sub

    Public Sub EnableDisableReconnect(ByVal pblnIsEnable As Boolean)

        '--- Start Implementation ---------------------------------------------------------------------------------

        If pblnIsEnable = True Then
            Me.btnreconnectQ.IsEnabled = True
        Else
            Me.btnreconnectQ.IsEnabled = False
        End If

    End Sub

    Public Sub ShowHideMultilegOrder(ByVal pblnIsShow As Boolean)

        '--- Start Implementation ---------------------------------------------------------------------------------

        If pblnIsShow = True Then
            Me.mntOrderEntryMultiLegOrder.Visibility = Visibility.Visible
        Else
            Me.mntOrderEntryMultiLegOrder.Visibility = Visibility.Collapsed
        End If

    End Sub

End Class
