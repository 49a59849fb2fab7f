''' <summary>
''' Reg exposes license state through shared members backed by one Apowersoft license object, with
''' LicenseCompare plugged in as the code checker. Init must run before Registered, UserEmail,
''' isPublicEmail, either Verify overload or DaysLeft, because each of them dereferences m_license.
''' A non-empty CUSTOM_EMAIL makes Registered, UserEmail and both Verify overloads answer without
''' asking the license object.
''' </summary>
Public Class Reg

  Private Class LicenseCompare
    Implements Apowersoft.CommUtilities.License.ILicenseCompare

    ''' <summary>
    ''' Builds a 30-digit string from the email through nested Tools.Enc calls and returns whether
    ''' it equals strCode. Any exception, such as an out-of-range Substring, falls through to False.
    ''' </summary>
    Public Function Compare(ByVal Email As String, ByVal strCode As String) As Boolean Implements Apowersoft.CommUtilities.License.ILicenseCompare.Compare
      Try
        Dim str1 = "LICENSE_SALT_PLACEHOLDER_1" & Email & "LICENSE_SALT_PLACEHOLDER_1"

        Dim str2 = "LICENSE_SALT_PLACEHOLDER_2" & Email & "LICENSE_SALT_PLACEHOLDER_2"

        ' Takes the single characters at offsets 9 and 24, so str1 must be at least 25 characters
        ' long, or the Catch returns False.
        Dim strv1 As String = str1.Substring(9, 1)
        Dim strv2 As String = str1.Substring(24, 1)

        ' Zeros are stripped from every Enc result, so these lengths depend on the input.
        Dim stremail1 = Tools.Enc(strv1, 32).Replace("0", "")
        Dim stremail2 = Tools.Enc(strv2, 32).Replace("0", "")

        Dim s1 = str1 & stremail1 & str1 & stremail2 & str1
        Dim s2 = Tools.Enc(str2, 32).Replace("0", "")
        Dim s3 = Tools.Enc(s1, 32).Replace("0", "")
        Dim s4 = Tools.Enc(s2 & s3, 32).Replace("0", "")
        ' Skips the first three characters, keeps the next 21 and appends the last three, giving
        ' 24 characters. s4 must be at least 24 long.
        Dim s5 = s4.Substring(3, 21) & s4.Substring(s4.Length - 3)

        Dim str = ""
        ' Each character is replaced by its decimal Asc code, so "A" adds "65". The string grows
        ' to well past 24 digits before characters 4 through 33 are kept.
        For i = 0 To s5.Length - 1
          str = str & Asc(s5.Substring(i, 1))
        Next
        str = str.Substring(4, 30)

        Return (str = strCode)
      Catch
      End Try
      Return False
    End Function
  End Class

#Region " Class "
  Private Shared CUSTOM_EMAIL As String = "" 'Friends Red List
  Private Shared m_license As Apowersoft.CommUtilities.License = Nothing

#End Region


#Region " MainFunction "

  Public Shared Sub Init()
    ' Repeated Init calls keep the first license object.
    If m_license Is Nothing Then
      m_license = New Apowersoft.CommUtilities.License(App.ReportAppName, _
                                                App.AppType, _
                                                Apowersoft.CommUtilities.enumLicenseLocation.Program, _
                                                New LicenseCompare)
    End If
  End Sub

#Region " Properties "

  Shared ReadOnly Property Registered() As Boolean
    Get
      If Not String.IsNullOrEmpty(CUSTOM_EMAIL) Then Return True
      If m_license.State = Apowersoft.CommUtilities.enumLicenseState.Registed Then Return True
      Return False
    End Get
  End Property

  Shared ReadOnly Property UserEmail() As String
    Get
      If Not String.IsNullOrEmpty(CUSTOM_EMAIL) Then Return CUSTOM_EMAIL
      Return m_license.RegisteredEmail
    End Get
  End Property

  Shared Function isPublicEmail(ByVal email As String) As Boolean
    Return m_license.IsPublicLicense(email)
  End Function

#End Region

#Region " Functions "

  ''' <summary>
  ''' Returns shor descriptnio of current application type (trail, photo, pro, etc)
  ''' </summary>
  ''' <remarks></remarks>
  Shared Function getAppType() As String
    Return Lang.commLicenseType + ": Full Version"
  End Function

  Shared Function Verify(ByVal email As String, ByVal code As String) As Boolean
    If Not String.IsNullOrEmpty(CUSTOM_EMAIL) Then Return True
    Return CBool(m_license.Verify(email, code))
  End Function

  Shared Function Verify() As Boolean
    If Not String.IsNullOrEmpty(CUSTOM_EMAIL) Then Return True
    Return CBool(m_license.Verify())
  End Function

  ''' <summary>
  ''' Returns how many days lecwnse is valud if trial
  ''' </summary>
  Shared ReadOnly Property DaysLeft() As Integer
    Get
      ' Unlike Registered and Verify, this does not check CUSTOM_EMAIL first.
      Return m_license.GetDaysLeft(3)
    End Get
  End Property

#End Region


#End Region

End Class
