' Opens, or brings back to the front, a contract search window for a symbol, instrument, expiry
' date, option type and token, with one public method per search form type. Every method goes
' through the one shared variable gfrmDetailsSecurityContract, so only one of these windows is
' tracked at a time, and asking for a different form type closes the tracked window and replaces
' it. A method reuses the tracked window only when it is not disposed and its Name equals that
' method's literal. Otherwise it creates a new window, picks its MDI parent, shows it and then
' loads the contracts. ShowZALVITROCurrencyContracts and ShowUSECurrencyContracts share one form
' type and differ only in the Exchange value and the last ShowContracts argument.
#Region "Import Namespaces"


Imports CommonFunctions
Imports Constants
Imports GUI.DataGridViewReadColumns
Imports GUI.AllColumns
Imports GUI.TickersColumns
Imports filterTickers

#End Region

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Progress Functions"

    ''' <summary>
    ''' The reuse path loads the contracts before Show and Activate, while the new-window path shows
    ''' first and loads afterwards. On reuse the window is already loaded, so its controls can take
    ''' values at once. The five arguments pass unchanged to
    ''' Search.frmNSEDerSpdContract.ShowContracts.
    ''' </summary>
    Public Sub ShowNSEDerSpdContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            ' The Name literal is the only type test before the DirectCast below, so it must match
            ' the Name the form really carries. If it does not, the open window is closed and a
            ' fresh one is built on every call instead of being reused.
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmNSEDerSpdContract" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmNSEDerSpdContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                ' Show makes a hidden window visible again, and Activate gives the reused window
                ' focus so the reloaded list is in front.
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                ' Exit Sub skips the create path, so the existing window keeps its MDI parent and
                ' whatever state it already holds.
                Exit Sub
            Else
                ' Reached for a disposed window or for any other search type, for example an open
                ' frmContractMCX when ShowNSEDerSpdContracts is called. The old window is closed
                ' before the shared variable is pointed at the new one, so it is not left open and
                ' untracked.
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmNSEDerSpdContract

        ' Worked cases: gblnMDIChild True with SetMultiFrmOnwer Nothing gives this form's own
        ' MdiParent. gblnMDIChild True with SetMultiFrmOnwer set, or gblnMDIChild False, gives
        ' gfrmMDIMain. If this form has no MdiParent in the first case, the new window gets none
        ' either.
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        ' Any exception from Show is caught and dropped, and control still falls through to
        ' ShowContracts, so the contracts are loaded whether or not the window was shown.
        Try
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        ' The variable was just assigned a Search.frmNSEDerSpdContract, so this DirectCast cannot
        ' fail on type.
        DirectCast(gfrmDetailsSecurityContract, Search.frmNSEDerSpdContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same open-or-reuse steps, for Search.frmNSECurrSpdContract. Because this method and
    ''' ShowNSEDerSpdContracts share gfrmDetailsSecurityContract, calling one after the other closes
    ''' the first window rather than keeping both open.
    ''' </summary>
    Public Sub ShowNSECurrSpdContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            ' This literal differs from the one in ShowNSEDerSpdContracts, which keeps a window of
            ' one spread form type from being cast to the other.
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmNSECurrSpdContract" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmNSECurrSpdContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        ' Only a disposed window, a window of another type, or no window at all leads here, and
        ' any old window has already been closed.
        gfrmDetailsSecurityContract = New Search.frmNSECurrSpdContract

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmNSECurrSpdContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub


    ''' <summary>
    ''' Same open-or-reuse steps, for Search.frmContract.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            ' Name is compared exactly, so frmContract does not match frmContractMCX or any other
            ' longer name tested in this region.
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmContract" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContract

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        ' As in the other methods, the contracts are loaded even if Show threw inside the Try
        ' above.
        DirectCast(gfrmDetailsSecurityContract, Search.frmContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same open-or-reuse steps, for Search.frmContractZALVITRO.
    ''' </summary>
    Public Sub ShowZALVITROContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            ' A window whose Name is any other literal in this region fails this test and falls to
            ' the Close branch.
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITRO" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITRO).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractZALVITRO

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITRO).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    '***Change has been done for ZALVITRO REPO Search Contract ***On 17 MAY 2017*****
    Public Sub ShowBSEREPOContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            ' The method name and the form it opens differ in prefix, so the literal
            ' frmContractZALVITRORepo, not the method name, decides whether the open window is
            ' reused.
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITRORepo" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITRORepo).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        ' The shared reference is replaced only after any previous window has been closed above.
        gfrmDetailsSecurityContract = New Search.frmContractZALVITRORepo

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITRORepo).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub


    ''' <summary>
    ''' Same steps for Search.frmContractNseCurrency. This window is separate from the
    ''' frmContractZALVITROCurrency window used by the two methods below, so switching between them
    ''' closes one and creates the other.
    ''' </summary>
    Public Sub ShowNseCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmContractNseCurrency" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractNseCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractNseCurrency

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractNseCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub


    ''' <summary>
    ''' Opens or refreshes the shared currency search window with Exchange set to EX_ZALVITRO and 0 as
    ''' the last ShowContracts argument.
    ''' </summary>
    Public Sub ShowZALVITROCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            ' Only the Name is checked, not the current Exchange.
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITROCurrency" Then
                ' frmContractZALVITROCurrency serves both ZALVITRO and USE currency, and both methods match
                ' the same Name, so a window opened for one exchange is reused for the other.
                ' Exchange therefore has to be set again on every call, not only when the window
                ' is created.
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).Exchange = EX_ZALVITRO
                ' Exchange is assigned just before this reload, so ShowContracts already runs with
                ' EX_ZALVITRO in place.
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, 0)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        ' A disposed currency window is never reused; it is closed above and replaced by this new
        ' instance.
        gfrmDetailsSecurityContract = New Search.frmContractZALVITROCurrency

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        ' Because the Exchange assignment sits inside the Try, an exception from it also skips
        ' Show, yet ShowContracts below still runs.
        Try
            ' A new window gets Exchange before Show, so EX_ZALVITRO is already in place when the form
            ' first loads and when ShowContracts runs below.
            DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).Exchange = EX_ZALVITRO
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        ' The sixth argument is 0 here as in the reuse branch, so a new window and a reused one
        ' are loaded the same way. Changing it in only one place would make the two paths differ.
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, 0)

    End Sub

    ''' <summary>
    ''' Calling this method and ShowZALVITROCurrencyContracts alternately never closes the window.
    ''' Each call switches Exchange on the one open instance and reloads it.
    ''' </summary>
    Public Sub ShowUSECurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            ' The Name test is the same as for ZALVITRO currency, so an open ZALVITRO currency window is
            ' taken over here rather than closed.
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITROCurrency" Then
                ' This is the same shared window as in ShowZALVITROCurrencyContracts. Only the last
                ' argument (-1 here, 0 there) and the Exchange value differ between the two
                ' methods.
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).Exchange = EX_USE
                ' As in the ZALVITRO branch, Exchange is set before this reload, so ShowContracts
                ' sees EX_USE.
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, -1)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                ' Any other window type, or a disposed currency window, is closed so the shared
                ' variable can take the new instance.
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        ' The window type is frmContractZALVITROCurrency, as for ZALVITRO; Exchange is what separates the
        ' two.
        gfrmDetailsSecurityContract = New Search.frmContractZALVITROCurrency

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            ' This is set inside the Try and before Show. If it throws, Show is skipped, but
            ' ShowContracts below still runs against the new window.
            DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).Exchange = EX_USE
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        ' The argument is -1 again, matching the reuse branch above, so both paths load the window
        ' the same way.
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, -1)

    End Sub


    ''' <summary>
    ''' Same open-or-reuse steps, for Search.frmContractNCDEX.
    ''' </summary>
    Public Sub ShowNCDEXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmContractNCDEX" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractNCDEX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        ' Created only after the Close branch or when no window was tracked.
        gfrmDetailsSecurityContract = New Search.frmContractNCDEX

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        ' Exceptions from Show are swallowed here too, and loading still follows.
        Try
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractNCDEX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same open-or-reuse steps, for Search.frmContractNMCE.
    ''' </summary>
    Public Sub ShowNMCEContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmContractNMCE" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractNMCE).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        ' A new window replaces the shared reference, so the next call in this region tests this
        ' one first.
        gfrmDetailsSecurityContract = New Search.frmContractNMCE

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractNMCE).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same open-or-reuse steps, for Search.frmContractZALVITROComm.
    ''' </summary>
    Public Sub ShowBSECOMMContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            ' As with the repo search, the literal frmContractZALVITROComm, not the method name,
            ' decides whether the open window is kept.
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITROComm" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROComm).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractZALVITROComm

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractZALVITROComm).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub


    ''' <summary>
    ''' Same open-or-reuse steps, for Search.frmContractNSEComm.
    ''' </summary>
    Public Sub ShowNSECOMMContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmContractNSEComm" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractNSEComm).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        ' A new window is built whenever the reuse test above failed, including when the tracked
        ' window was merely disposed.
        gfrmDetailsSecurityContract = New Search.frmContractNSEComm

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractNSEComm).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same open-or-reuse steps, for Search.frmContractMCX. Like every method here, it leaves
    ''' gfrmDetailsSecurityContract pointing at the window it showed or reused, and the next call
    ''' checks that window first.
    ''' </summary>
    Public Sub ShowMCXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        'Try to check the form open and close
        If gfrmDetailsSecurityContract IsNot Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed()) AndAlso gfrmDetailsSecurityContract.Name = "frmContractMCX" Then
                DirectCast(gfrmDetailsSecurityContract, Search.frmContractMCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractMCX

        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            'First Show then assign values to controls.
            gfrmDetailsSecurityContract.Show()

        Catch ex As Exception

        End Try
        ' The DirectCast matches the type created just above, and the five arguments are passed
        ' through unchanged.
        DirectCast(gfrmDetailsSecurityContract, Search.frmContractMCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

#End Region

End Class
