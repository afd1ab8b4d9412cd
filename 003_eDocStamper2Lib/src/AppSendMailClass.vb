''' <summary>
''' Sends an email built from the current node's fields, using a mail server entry found by name
''' under the config's Home\MailServerList. Exec resolves the server entry, checks the required
''' fields with CheckError, and builds the message with macro-expanded sender, subject, body and
''' recipients. It then configures SmtpClass from the server entry and sends. The outcome is
''' recorded under ProcName as True or False, and failures are rethrown as AppException. Unlike the
''' XDW steps, no child processes are run.
''' </summary>
Public Class AppSendMailClass
	Inherits AppBaseFunctionClass

	' パスワードを暗号化・複合化するためのキー
	Public Const SMTP_PASS As String = "<SMTP_PASSWORD_ENCRYPTION_KEY>"

	Public Sub New(ByVal vAppExec As AppExecClass, ByVal vBatchKey As String, ByVal vCurrent As TreeDBClass, ByVal vData As AppDataManagerClass, ByVal vFileList As AppFileListClass, ByVal vMsg As MessageControlClass, ByVal vProcLevel As Integer, ByVal vParent As Object)
		MyBase.New(vAppExec, vBatchKey, vCurrent, vData, vFileList, vMsg, vProcLevel, vParent)
	End Sub

	Public Overrides Sub Exec()
		Dim vMailServerName As String
		Dim vMailServerSetting As TreeDBClass

		Try

			' メールサーバー名の取得とメールサーバー設定の取得
			vMailServerName = mCurrent.Thread("cboSendMailSmtpServer").DataValue("SelectedValue")
			' The server entry is matched on its "Text" value. If no entry matches, Nothing is
			' returned and the step fails below.
			vMailServerSetting = mAppExec.Config.Thread("Home").Thread("MailServerList").SearchEx(vMailServerName, "Text")

			If vMailServerSetting Is Nothing Then
				Throw New Exception("メール送信処理のメールサーバー設定名に指定されたメールサーバー設定(" & vMailServerName & ")が見つかりません。")
			End If

			' CheckError looks at the raw text before macro expansion, so a field whose macros
			' expand to empty still passes this check.
			CheckError()

			Dim vSmtpMailMessage As New SmtpMailMessageClass

			With vSmtpMailMessage
				.From = ParseMacro(mCurrent.Thread("txtSendMailFrom").DataValue("Text"))
				.Subject = ParseMacro(mCurrent.Thread("txtSendMailSubject").DataValue("Text"))
				.Body = ParseMacro(mCurrent.Thread("txtSendMailBody").DataValue("Text"))
			End With

			' Addresses are split on commas and empty pieces are skipped. For example, "a@x,,b@x,"
			' yields two addresses. Spaces are not trimmed, so "a@x, b@x" adds " b@x".
			Dim vTo As String() = ParseMacro(mCurrent.Thread("txtSendMailTo").DataValue("Text")).Split(","c)
			Dim vCc As String() = ParseMacro(mCurrent.Thread("txtSendMailCc").DataValue("Text")).Split(","c)
			Dim vBcc As String() = ParseMacro(mCurrent.Thread("txtSendMailBcc").DataValue("Text")).Split(","c)

			For Each vAddress As String In vTo
				If vAddress <> "" Then
					vSmtpMailMessage.To.Add(vAddress)
				End If
			Next
			For Each vAddress As String In vCc
				If vAddress <> "" Then
					vSmtpMailMessage.CC.Add(vAddress)
				End If
			Next
			For Each vAddress As String In vBcc
				If vAddress <> "" Then
					vSmtpMailMessage.BCC.Add(vAddress)
				End If
			Next

			Dim vSmtp As New SmtpClass

			With vMailServerSetting.Thread("MailServerType")
				Dim vPort As Integer

				' A non-numeric port aborts the step before anything is sent.
				If Integer.TryParse(.Thread("txtMailServerSmtpPort").DataValue("Text"), vPort) Then
					vSmtp.Port = vPort
				Else
					Throw New Exception("メールサーバー設定(" & vMailServerName & ")のポートは数字を入力してください。")
				End If
				' Any value other than "STARTTLS" or "TLS/SSL" leaves SecureType unset on the new
				' SmtpClass.
				If .Thread("cboMailServerSecureType").DataValue("SelectedValue") = "STARTTLS" Then
					vSmtp.SecureType = SmtpClass.SmtpSecureType.Explicit
				ElseIf .Thread("cboMailServerSecureType").DataValue("SelectedValue") = "TLS/SSL" Then
					vSmtp.SecureType = SmtpClass.SmtpSecureType.Implicit
				End If
				' The server name is macro-expanded, but the user name below is not.
				vSmtp.SmtpServer = ParseMacro(.Thread("txtMailServerSmtpServer").DataValue("Text"))
				If .Thread("chkMailServerSmtpAuth").DataValue("Checked") = "True" Then
					' Every auth mode other than "CramMd5" falls back to Login.
					If .Thread("cboMailServerSmtpAuthMode").DataValue("SelectedValue") = "CramMd5" Then
						vSmtp.AuthMethod = SmtpClass.SmtpAuthMethod.CramMd5
					Else
						vSmtp.AuthMethod = SmtpClass.SmtpAuthMethod.Login
					End If
					vSmtp.UserName = .Thread("txtMailServerSmtpAuthUser").DataValue("Text")
					vSmtp.Password = CryptRc4Class.DecryptString(.Thread("txtMailServerSmtpAuthPassword").DataValue("Text"), SMTP_PASS)
				Else
					vSmtp.AuthMethod = SmtpClass.SmtpAuthMethod.None
				End If

				vSmtp.Send(vSmtpMailMessage)
			End With

			mMsg.MessageOut("メール送信[" & ProcName & "] メールを送信しました。", "正常")

			'処理結果をcPにセット
			mData.AddBooleanByName(ProcName, True, AppDataManagerClass.enumObjectTypeByName.ProcResult)

		Catch ex As AppException
			'処理結果をcPにセット
			mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)

			Throw ex
		Catch ex As Exception
			'処理結果をcPにセット
			mData.AddBooleanByName(ProcName, False, AppDataManagerClass.enumObjectTypeByName.ProcResult)

			Throw New AppException(ex.Message) With {.TitleMessage = ProcName & "でエラー"}
		End Try


	End Sub

	''' <summary>
	''' CheckError requires the To and From fields to be non-blank after Trim. Cc and Bcc may be
	''' empty.
	''' </summary>
	Private Sub CheckError()
		If Trim(mCurrent.Thread("txtSendMailTo").DataValue("Text")) = "" Then
			Throw New Exception("宛先が入力されていません。")
		End If
		If Trim(mCurrent.Thread("txtSendMailFrom").DataValue("Text")) = "" Then
			Throw New Exception("送信元が入力されていません。")
		End If
	End Sub

End Class
