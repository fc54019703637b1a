' Windows の BitLocker WMI プロバイダー(root\CIMV2\Security\MicrosoftVolumeEncryption の Win32_EncryptableVolume)の
' 代役(スタンドイン)。BLManage が呼ぶメソッドを、Microsoft のドキュメントのパラメーター名・結果・戻り値で実装する。
' TPM もドメインコントローラーもないマシンのボリュームを模擬し、状態は XML ファイルに保存する。
'   環境変数 BLMANAGE_WMI_STORE: ファイルのパス。未設定なら一時フォルダーの BLManage-WMI-volumes.xml。
'   ファイルがなければ、保護機能のない完全に復号化された3つのボリュームで始める:
'   C: (VolumeType 0, OS), D: (1, 固定データ), E: (2, リムーバブル)。
' ファイル形式(テスト用に手で書いてもよい。省略した属性は 0・false・空として読む):
'   <Volumes>
'     <Volume DeviceID="\\?\Volume{guid}" DriveLetter="D:" VolumeType="1" ConversionStatus="1" EncryptionMethod="6"
'             Locked="true" KeyProtectorsDisabled="false" IdentificationField="" AutoUnlockProtectorID="">
'       <KeyProtector ID="{GUID}" KeyProtectorType="8" FriendlyName="" Secret="password"/>
'     </Volume>
'   </Volumes>
'   ConversionStatus: 0 完全に復号化 / 1 完全に暗号化(変換はすぐ終わる)。Locked の間、ConversionStatus プロパティは 0xFFFFFFFF。
'   KeyProtectorsDisabled: 保護機能が中断中(キーがディスク上に平文)。ProtectionStatus は導出値:
'   ロック中 2、暗号化済みで保護機能が有効なら 1、それ以外 0。AutoUnlockProtectorID: 自動ロック解除に使う外部キーの ID。
'   Secret: 8 パスワードそのもの、3 回復パスワード(xxxxxx-xxxxxx-…)、2 外部キー32バイトの16進、7 証明書の拇印(SHA-1)。
' 外部キーファイル: SaveExternalKeyToFile は指定フォルダーに「{ } を除いた ID」.bek としてキーの32バイトを書く。
' 証明書: UnlockWithCertificateFile はファイル(.cer、または Pin をパスワードとする .pfx/.p12)を読み、拇印が証明書の
'   保護機能と一致し、ファイルに秘密キーがあればロックを解除する。このマシンの証明書ストアには秘密キーがないため、
'   一致しても .cer では 0x8009200B になる。
' EncryptAfterHardwareTest もすぐ暗号化する(ハードウェアテストは合格する)。
Namespace Global.System.Management

    Friend NotInheritable Class EncryptableVolume

        Private Const LockedVolume As UInteger = &H80310000UI       ' FVE_E_LOCKED_VOLUME
        Private Const NotActivated As UInteger = &H80310008UI       ' FVE_E_NOT_ACTIVATED
        Private Const NotDataVolume As UInteger = &H80310019UI      ' FVE_E_NOT_DATA_VOLUME
        Private Const FailedAuthentication As UInteger = &H80310027UI
        Private Const ProtectorNotFound As UInteger = &H80310033UI  ' 指定の種類の保護機能がない
        Private Const InvalidProtectorType As UInteger = &H8031003AUI
        Private Const PassphraseLength As UInteger = &H80310080UI   ' FVE_E_POLICY_INVALID_PASSPHRASE_LENGTH(8~256文字)
        Private Const InvalidArg As UInteger = &H80070057UI
        Private Const NotFound As UInteger = &H80070490UI           ' ERROR_NOT_FOUND: その ID の保護機能がない
        Private Const NoTpm As UInteger = &H8028400FUI              ' TBS_E_TPM_NOT_FOUND

        ''' <summary>
        ''' 各メソッドの「入力|出力」パラメーター名(出力は ReturnValue 以外)。ドキュメントとプロバイダーの MOF で名前が
        ''' 違うものは両方を受け付ける(PathWithFileName/FileName, ExternalKey/NewExternalKey)。
        ''' </summary>
        Private Shared ReadOnly Signatures As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"GetConversionStatus", "PrecisionFactor|ConversionStatus EncryptionPercentage EncryptionFlags WipingStatus WipingPercentage"},
            {"GetProtectionStatus", "|ProtectionStatus"},
            {"IsKeyProtectorAvailable", "KeyProtectorType|IsKeyProtectorAvailable"},
            {"Encrypt", "EncryptionMethod EncryptionFlags|"},
            {"EncryptAfterHardwareTest", "EncryptionMethod EncryptionFlags|"},
            {"Decrypt", "|"},
            {"EnableKeyProtectors", "|"},
            {"DisableKeyProtectors", "DisableCount|"},
            {"Lock", "ForceDismount|"},
            {"UnlockWithPassphrase", "PassPhrase|"},
            {"UnlockWithNumericalPassword", "NumericalPassword|"},
            {"UnlockWithExternalKey", "ExternalKey|"},
            {"UnlockWithCertificateFile", "PathWithFileName FileName PIN|"},
            {"GetExternalKeyFromFile", "PathWithFileName|ExternalKey"},
            {"GetExternalKeyFileName", "VolumeKeyProtectorID|FileName"},
            {"GetKeyProtectors", "KeyProtectorType|VolumeKeyProtectorID"},
            {"GetKeyProtectorType", "VolumeKeyProtectorID|KeyProtectorType"},
            {"GetKeyProtectorFriendlyName", "VolumeKeyProtectorID|FriendlyName"},
            {"GetKeyProtectorNumericalPassword", "VolumeKeyProtectorID|NumericalPassword"},
            {"GetKeyProtectorExternalKey", "VolumeKeyProtectorID|ExternalKey"},
            {"GetKeyProtectorPlatformValidationProfile", "VolumeKeyProtectorID|PlatformValidationProfile"},
            {"ProtectKeyWithPassphrase", "FriendlyName PassPhrase|VolumeKeyProtectorID"},
            {"ProtectKeyWithExternalKey", "FriendlyName ExternalKey|VolumeKeyProtectorID"},
            {"ProtectKeyWithNumericalPassword", "FriendlyName NumericalPassword|VolumeKeyProtectorID"},
            {"ProtectKeyWithCertificateFile", "FriendlyName PathWithFileName FileName|VolumeKeyProtectorID"},
            {"ProtectKeyWithTPM", "FriendlyName PlatformValidationProfile|VolumeKeyProtectorID"},
            {"ProtectKeyWithTPMAndPIN", "FriendlyName PlatformValidationProfile PIN|VolumeKeyProtectorID"},
            {"ProtectKeyWithTPMAndStartupKey", "FriendlyName PlatformValidationProfile ExternalKey|VolumeKeyProtectorID"},
            {"ProtectKeyWithTPMAndPINAndStartupKey", "FriendlyName PlatformValidationProfile PIN ExternalKey|VolumeKeyProtectorID"},
            {"SaveExternalKeyToFile", "VolumeKeyProtectorID Path|"},
            {"ChangePassphrase", "VolumeKeyProtectorID NewPassPhrase|NewProtectorID"},
            {"ChangeExternalKey", "VolumeKeyProtectorID ExternalKey NewExternalKey|NewVolumeKeyProtectorID"},
            {"ChangePIN", "VolumeKeyProtectorID NewPIN|"},
            {"DeleteKeyProtector", "VolumeKeyProtectorID|"},
            {"EnableAutoUnlock", "VolumeKeyProtectorID|"},
            {"DisableAutoUnlock", "|"},
            {"IsAutoUnlockEnabled", "|IsAutoUnlockEnabled VolumeKeyProtectorID"},
            {"GetIdentificationField", "|IdentificationField"},
            {"SetIdentificationField", "IdentificationField|"},
            {"GetKeyPackage", "VolumeKeyProtectorID|KeyPackage"},
            {"BackupRecoveryInformationToActiveDirectory", "VolumeKeyProtectorID|"}}

        ' ファイルの読み書きとメソッドの実行をまとめて直列にする(一覧の更新はワーカースレッドで走る)。
        Private Shared ReadOnly Gate As New Object()

        Private Shared ReadOnly Property StorePath As String
            Get
                Dim path As String = Environment.GetEnvironmentVariable("BLMANAGE_WMI_STORE")
                Return If(String.IsNullOrEmpty(path), IO.Path.Combine(IO.Path.GetTempPath(), "BLManage-WMI-volumes.xml"), path)
            End Get
        End Property

        ''' <summary>
        ''' メソッドのパラメーター名を値 Nothing で並べる。出力側には ReturnValue も入る。知らないメソッドは ManagementException。
        ''' </summary>
        Friend Shared Function Parameters(ByVal method As String, ByVal input As Boolean) As Dictionary(Of String, Object)
            Dim signature As String = Nothing
            If method Is Nothing OrElse Not Signatures.TryGetValue(method, signature) Then Throw New ManagementException("Method not found")
            Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each name As String In signature.Split("|"c)(If(input, 0, 1)).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                values(name) = Nothing
            Next
            If Not input Then values("ReturnValue") = Nothing
            Return values
        End Function

        Friend Shared Function Properties(ByVal deviceID As String) As Dictionary(Of String, Object)
            SyncLock Gate
                Return Snapshot(Volume(Load(), deviceID))
            End SyncLock
        End Function

        Friend Shared Function All() As List(Of Dictionary(Of String, Object))
            SyncLock Gate
                Return Load().Root.<Volume>.Select(AddressOf Snapshot).ToList()
            End SyncLock
        End Function

        ''' <summary>
        ''' メソッドを実行する。成功(ReturnValue 0)したときだけ状態をファイルに保存する。
        ''' </summary>
        Friend Shared Function Invoke(ByVal deviceID As String, ByVal method As String, ByVal inParameters As ManagementBaseObject) As ManagementBaseObject
            Dim result As New ManagementBaseObject(Parameters(method, False))
            method = Signatures.Keys.First(Function(k) String.Equals(k, method, StringComparison.OrdinalIgnoreCase))
            Dim arg As Func(Of String, Object) = Function(name) If(inParameters Is Nothing, Nothing, inParameters(name))
            SyncLock Gate
                Dim doc As XDocument = Load()
                Dim code As UInteger = Run(doc, Volume(doc, deviceID), method, arg, result)
                result("ReturnValue") = code
                If code = 0 Then doc.Save(StorePath)
            End SyncLock
            Return result
        End Function

        Private Shared Function Run(ByVal doc As XDocument, ByVal v As XElement, ByVal method As String, ByVal arg As Func(Of String, Object), ByVal o As ManagementBaseObject) As UInteger
            Dim p As XElement = Nothing
            Dim code As UInteger
            Select Case method
                Case "GetConversionStatus"
                    If Locked(v) Then Return LockedVolume
                    o("ConversionStatus") = Conversion(v)
                    ' The real provider scales EncryptionPercentage by PrecisionFactor (0 to 4
                    ' decimal places) and reports live progress and wiping values. This stub
                    ' ignores PrecisionFactor, gives only 0 or 100, and fixes the flags and wiping
                    ' values at 0.
                    o("EncryptionPercentage") = If(Conversion(v) = 0, 0UI, 100UI)
                    o("EncryptionFlags") = 0UI
                    o("WipingStatus") = 0UI
                    o("WipingPercentage") = 0UI
                Case "GetProtectionStatus"
                    o("ProtectionStatus") = ProtectionStatus(v)
                Case "IsKeyProtectorAvailable", "GetKeyProtectors"
                    Dim type As UInteger = CUInt(If(arg("KeyProtectorType"), 0))
                    If type > 10 Then Return InvalidArg
                    Dim found = v.<KeyProtector>.Where(Function(x) type = 0 OrElse Num(x, "KeyProtectorType") = type)
                    If method = "GetKeyProtectors" Then o("VolumeKeyProtectorID") = found.Select(Function(x) x.@ID).ToArray() Else o("IsKeyProtectorAvailable") = found.Any()
                Case "Encrypt", "EncryptAfterHardwareTest"
                    If Locked(v) Then Return LockedVolume
                    ' EncryptionFlags is listed in the signature but is never read here. The real
                    ' provider acts on it, for example to encrypt only the used space.
                    Dim encryptionMethod As UInteger = CUInt(If(arg("EncryptionMethod"), 0))
                    If encryptionMethod > 7 OrElse encryptionMethod = 5 Then Return InvalidArg
                    If encryptionMethod > 0 AndAlso Conversion(v) <> 0 AndAlso encryptionMethod <> Num(v, "EncryptionMethod") Then Return InvalidArg
                    If method = "EncryptAfterHardwareTest" Then
                        If Conversion(v) <> 0 Then Return &H80310039UI                  ' FVE_E_NOT_DECRYPTED
                        ' テストできるのは TPM 系・外部キー・パスワードの保護機能
                        If Not HasType(v, 1, 2, 4, 5, 6, 8) Then Return &H8031003BUI   ' FVE_E_NO_PROTECTORS_TO_TEST
                    End If
                    If Conversion(v) = 0 Then
                        ' 保護機能がなく、キーも平文で出されていなければ暗号化できない
                        If Not v.<KeyProtector>.Any() AndAlso Not Flag(v, "KeyProtectorsDisabled") Then Return &H8031002EUI   ' FVE_E_CANNOT_ENCRYPT_NO_KEY
                        ' The real provider only starts the conversion and reports
                        ' ConversionStatus 2 (encryption in progress) until it finishes. Here the
                        ' volume is marked fully encrypted at once.
                        v.@ConversionStatus = "1"
                        v.@EncryptionMethod = CStr(If(encryptionMethod = 0, 6UI, encryptionMethod))
                    End If
                Case "Decrypt"
                    If Locked(v) Then Return LockedVolume
                    ' このボリュームの自動ロック解除、または OS ボリュームにほかのボリュームの自動ロック解除キーがある
                    If v.@AutoUnlockProtectorID <> "" OrElse (IsOS(v) AndAlso doc.Root.<Volume>.Any(Function(x) x.@AutoUnlockProtectorID <> "")) Then Return &H80310029UI
                    v.<KeyProtector>.Remove()
                    v.@ConversionStatus = "0"
                    v.@EncryptionMethod = "0"
                    v.@KeyProtectorsDisabled = "false"
                    v.@IdentificationField = ""
                Case "DisableKeyProtectors"
                    If Locked(v) Then Return LockedVolume
                    ' DisableCount is ignored. The real provider turns the protectors back on by
                    ' itself after that many restarts, while here they stay suspended until
                    ' EnableKeyProtectors is called.
                    v.@KeyProtectorsDisabled = "true"
                Case "EnableKeyProtectors"
                    If Locked(v) Then Return LockedVolume
                    If Not v.<KeyProtector>.Any() Then Return If(Conversion(v) = 0, &H80310001UI, &H80310007UI)   ' FVE_E_NOT_ENCRYPTED / FVE_E_SECURE_KEY_REQUIRED
                    v.@KeyProtectorsDisabled = "false"
                Case "Lock"
                    If IsOS(v) Then Return NotDataVolume
                    If Locked(v) Then Return LockedVolume
                    If Conversion(v) = 0 Then Return &H80310001UI                                   ' FVE_E_NOT_ENCRYPTED
                    If Flag(v, "KeyProtectorsDisabled") OrElse Not v.<KeyProtector>.Any() Then Return &H80310021UI   ' FVE_E_PROTECTION_DISABLED
                    If v.@AutoUnlockProtectorID <> "" Then Return &H80310097UI                        ' FVE_E_CANT_LOCK_AUTOUNLOCK_ENABLED_VOLUME
                    If Not HasType(v, 2, 3, 7, 8) Then Return &H80310022UI                             ' FVE_E_RECOVERY_KEY_REQUIRED
                    ' ForceDismount is ignored. When it is false, the real provider can refuse to
                    ' lock a volume that has open handles; this stub always locks.
                    v.@Locked = "true"
                Case "UnlockWithPassphrase", "UnlockWithNumericalPassword", "UnlockWithExternalKey"
                    If Not Activated(v) Then Return NotActivated
                    Dim type As UInteger = 8
                    Dim given As String
                    If method = "UnlockWithPassphrase" Then
                        given = CStr(arg("PassPhrase"))
                        If Len(given) < 8 OrElse Len(given) > 256 Then Return PassphraseLength
                    ElseIf method = "UnlockWithNumericalPassword" Then
                        type = 3
                        given = RecoveryPassword(CStr(arg("NumericalPassword")))
                        If given Is Nothing Then Return &H80310035UI                                  ' FVE_E_INVALID_PASSWORD_FORMAT
                    Else
                        type = 2
                        Dim key As Byte() = TryCast(arg("ExternalKey"), Byte())
                        If key Is Nothing OrElse key.Length <> 32 Then Return InvalidArg
                        given = ToHex(key)
                    End If
                    If Not Locked(v) Then Return 0
                    If Not HasType(v, type) Then Return If(type = 2, NotFound, ProtectorNotFound)
                    Dim comparison As StringComparison = If(type = 8, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
                    If Not v.<KeyProtector>.Any(Function(x) Num(x, "KeyProtectorType") = type AndAlso String.Equals(x.@Secret, given, comparison)) Then Return FailedAuthentication
                    v.@Locked = "false"
                Case "UnlockWithCertificateFile"
                    If Not Activated(v) Then Return NotActivated
                    If Not Locked(v) Then Return 0
                    If Not HasType(v, 7) Then Return ProtectorNotFound
                    Dim path As String = CStr(If(arg("PathWithFileName"), arg("FileName")))
                    If Not IO.File.Exists(path) Then Return 2UI                                      ' ERROR_FILE_NOT_FOUND
                    Dim certificate As X509Certificate2
                    Try
                        certificate = New X509Certificate2(path, CStr(arg("PIN")))
                    Catch ex As Security.Cryptography.CryptographicException
                        Return &H80092009UI                                                           ' パスワード違い・証明書でない
                    End Try
                    If Not v.<KeyProtector>.Any(Function(x) Num(x, "KeyProtectorType") = 7 AndAlso String.Equals(x.@Secret, certificate.Thumbprint, StringComparison.OrdinalIgnoreCase)) Then Return FailedAuthentication
                    If Not certificate.HasPrivateKey Then Return &H8009200BUI                          ' CRYPT_E_NO_KEY_PROPERTY
                    v.@Locked = "false"
                Case "GetExternalKeyFromFile"
                    Dim path As String = CStr(arg("PathWithFileName"))
                    If Not IO.File.Exists(path) Then Return &H80070002UI
                    ' This stub accepts only a file of exactly 32 bytes. A .bek file written by
                    ' Windows holds more than the raw key, so the real provider reads such files,
                    ' and this stub rejects them with InvalidArg.
                    Dim key As Byte() = IO.File.ReadAllBytes(path)
                    If key.Length <> 32 Then Return InvalidArg
                    o("ExternalKey") = key
                Case "GetExternalKeyFileName", "SaveExternalKeyToFile", "GetKeyProtectorExternalKey"
                    If Locked(v) Then Return LockedVolume
                    code = Lookup(v, arg("VolumeKeyProtectorID"), p, InvalidArg, 2)
                    If code <> 0 Then Return code
                    If method = "GetExternalKeyFileName" Then
                        o("FileName") = KeyFileName(p)
                    ElseIf method = "GetKeyProtectorExternalKey" Then
                        o("ExternalKey") = FromHex(p.@Secret)
                    Else
                        Dim folder As String = CStr(arg("Path"))
                        If Not IO.Directory.Exists(folder) Then Return &H80070003UI                   ' ERROR_PATH_NOT_FOUND
                        ' Only the 32 raw key bytes are written. The real provider's .bek file
                        ' wraps the key inside a larger structure.
                        IO.File.WriteAllBytes(IO.Path.Combine(folder, KeyFileName(p)), FromHex(p.@Secret))
                    End If
                Case "GetKeyProtectorType", "GetKeyProtectorFriendlyName"
                    code = Lookup(v, arg("VolumeKeyProtectorID"), p, 0)
                    If code <> 0 Then Return code
                    If method = "GetKeyProtectorType" Then o("KeyProtectorType") = Num(p, "KeyProtectorType") Else o("FriendlyName") = If(p.@FriendlyName, "")
                Case "GetKeyProtectorNumericalPassword"
                    If Locked(v) Then Return LockedVolume
                    code = Lookup(v, arg("VolumeKeyProtectorID"), p, InvalidArg, 3)
                    If code <> 0 Then Return code
                    o("NumericalPassword") = p.@Secret
                Case "GetKeyProtectorPlatformValidationProfile"
                    code = Lookup(v, arg("VolumeKeyProtectorID"), p, InvalidArg, 1, 4, 5, 6)
                    If code <> 0 Then Return code
                    o("PlatformValidationProfile") = New Byte() {0, 2, 4, 5, 8, 9, 10, 11}               ' ドキュメントの既定のプロファイル
                Case "ProtectKeyWithPassphrase"
                    If Locked(v) Then Return LockedVolume
                    If HasType(v, 8) Then Return &H80310031UI                                         ' FVE_E_PROTECTOR_EXISTS
                    Dim passphrase As String = CStr(arg("PassPhrase"))
                    If Len(passphrase) < 8 OrElse Len(passphrase) > 256 Then Return PassphraseLength
                    o("VolumeKeyProtectorID") = AddProtector(v, 8, arg("FriendlyName"), passphrase)
                Case "ProtectKeyWithExternalKey"
                    If Locked(v) Then Return LockedVolume
                    Dim key As Byte() = If(TryCast(arg("ExternalKey"), Byte()), NewKey())
                    If key.Length <> 32 Then Return InvalidArg
                    o("VolumeKeyProtectorID") = AddProtector(v, 2, arg("FriendlyName"), ToHex(key))
                Case "ProtectKeyWithNumericalPassword"
                    If Locked(v) Then Return LockedVolume
                    Dim given As String = CStr(arg("NumericalPassword"))
                    Dim password As String = If(String.IsNullOrEmpty(given), NewRecoveryPassword(), RecoveryPassword(given))
                    If password Is Nothing Then Return &H80310035UI                                   ' FVE_E_INVALID_PASSWORD_FORMAT
                    o("VolumeKeyProtectorID") = AddProtector(v, 3, arg("FriendlyName"), password)
                Case "ProtectKeyWithCertificateFile"
                    If Locked(v) Then Return LockedVolume
                    Dim path As String = CStr(If(arg("PathWithFileName"), arg("FileName")))
                    If Not IO.File.Exists(path) Then Return &H80070002UI
                    Dim certificate As X509Certificate2
                    Try
                        certificate = New X509Certificate2(path)
                    Catch ex As Security.Cryptography.CryptographicException
                        Return InvalidArg
                    End Try
                    ' 拡張キー使用法があるなら BitLocker の OID を含まなければならない
                    Dim usage = certificate.Extensions.OfType(Of X509EnhancedKeyUsageExtension)().FirstOrDefault()
                    If usage IsNot Nothing AndAlso Not usage.EnhancedKeyUsages.Cast(Of Security.Cryptography.Oid)().Any(Function(u) u.Value = "1.3.6.1.4.1.311.67.1.1") Then Return &H8031006EUI   ' FVE_E_NON_BITLOCKER_OID
                    o("VolumeKeyProtectorID") = AddProtector(v, 7, If(arg("FriendlyName"), certificate.Subject), certificate.Thumbprint)
                Case "ProtectKeyWithTPM", "ProtectKeyWithTPMAndPIN", "ProtectKeyWithTPMAndStartupKey", "ProtectKeyWithTPMAndPINAndStartupKey"
                    If Locked(v) Then Return LockedVolume
                    Return NoTpm
                Case "ChangePassphrase", "ChangeExternalKey"
                    If Locked(v) Then Return LockedVolume
                    Dim isPassphrase As Boolean = method = "ChangePassphrase"
                    code = Lookup(v, arg("VolumeKeyProtectorID"), p, InvalidProtectorType, If(isPassphrase, 8UI, 2UI))
                    ' 変更は古い保護機能の削除と新しい保護機能の追加なので、削除と同じ制限を受ける
                    If code = 0 Then code = DeleteRule(v, p)
                    If code <> 0 Then Return code
                    Dim secret As String
                    If isPassphrase Then
                        secret = CStr(arg("NewPassPhrase"))
                        If Len(secret) < 8 OrElse Len(secret) > 256 Then Return PassphraseLength
                    Else
                        Dim key As Byte() = If(TryCast(If(arg("ExternalKey"), arg("NewExternalKey")), Byte()), NewKey())
                        If key.Length <> 32 Then Return InvalidArg
                        secret = ToHex(key)
                    End If
                    p.@ID = NewID()
                    p.@Secret = secret
                    o(If(isPassphrase, "NewProtectorID", "NewVolumeKeyProtectorID")) = p.@ID
                Case "ChangePIN"
                    If Locked(v) Then Return LockedVolume
                    code = Lookup(v, arg("VolumeKeyProtectorID"), p, InvalidProtectorType, 4, 6)
                    Return If(code <> 0, code, NoTpm)
                Case "DeleteKeyProtector"
                    If Locked(v) Then Return LockedVolume
                    code = Lookup(v, arg("VolumeKeyProtectorID"), p, 0)
                    If code = 0 Then code = DeleteRule(v, p)
                    If code <> 0 Then Return code
                    p.Remove()
                Case "EnableAutoUnlock"
                    If IsOS(v) Then Return NotDataVolume
                    If Locked(v) Then Return LockedVolume
                    If Not Activated(v) Then Return NotActivated
                    If v.@AutoUnlockProtectorID <> "" Then Return &H8031001FUI                         ' FVE_E_VOLUME_BOUND_ALREADY
                    Dim os As XElement = doc.Root.<Volume>.FirstOrDefault(AddressOf IsOS)
                    If os Is Nothing OrElse Conversion(os) = 0 Then Return &H80310020UI              ' FVE_E_OS_NOT_PROTECTED
                    code = Lookup(v, arg("VolumeKeyProtectorID"), p, InvalidArg, 2)
                    If code <> 0 Then Return code
                    v.@AutoUnlockProtectorID = p.@ID
                Case "DisableAutoUnlock"
                    If IsOS(v) Then Return NotDataVolume
                    If Locked(v) Then Return LockedVolume
                    If Not Activated(v) Then Return NotActivated
                    If v.@AutoUnlockProtectorID = "" Then Return &H80310017UI                         ' FVE_E_VOLUME_NOT_BOUND
                    v.@AutoUnlockProtectorID = ""
                Case "IsAutoUnlockEnabled"
                    If IsOS(v) Then Return NotDataVolume
                    If Not Activated(v) Then Return NotActivated
                    o("IsAutoUnlockEnabled") = v.@AutoUnlockProtectorID <> ""
                    o("VolumeKeyProtectorID") = If(v.@AutoUnlockProtectorID, "")
                Case "GetIdentificationField", "SetIdentificationField"
                    If Locked(v) Then Return LockedVolume
                    If Not Activated(v) Then Return NotActivated
                    If method = "GetIdentificationField" Then o("IdentificationField") = If(v.@IdentificationField, "") Else v.@IdentificationField = If(CStr(arg("IdentificationField")), "")
                Case "GetKeyPackage"
                    If Locked(v) Then Return LockedVolume
                    code = Lookup(v, arg("VolumeKeyProtectorID"), p, InvalidProtectorType, 2, 3)
                    If code <> 0 Then Return code
                    ' このスタンドインのキーパッケージ: ボリュームと保護機能を示すテキスト
                    o("KeyPackage") = Text.Encoding.UTF8.GetBytes("DeviceID=" & v.@DeviceID & vbCrLf & "VolumeKeyProtectorID=" & p.@ID & vbCrLf)
                Case "BackupRecoveryInformationToActiveDirectory"
                    If Locked(v) Then Return LockedVolume
                    code = Lookup(v, arg("VolumeKeyProtectorID"), p, InvalidProtectorType, 3)
                    Return If(code <> 0, code, &H8007054BUI)                                          ' ERROR_NO_SUCH_DOMAIN: DC に届かない
            End Select
            Return 0
        End Function

        ''' <summary>
        ''' ID の保護機能を p に入れる。BitLocker が無効なら NotActivated、ID がなければ NotFound、
        ''' types を指定したときに種類が違えば wrongType を返す。
        ''' </summary>
        Private Shared Function Lookup(ByVal v As XElement, ByVal id As Object, ByRef p As XElement, ByVal wrongType As UInteger, ByVal ParamArray types As UInteger()) As UInteger
            If Not Activated(v) Then Return NotActivated
            p = v.<KeyProtector>.FirstOrDefault(Function(x) String.Equals(x.@ID, CStr(id), StringComparison.OrdinalIgnoreCase))
            If p Is Nothing Then Return NotFound
            If types.Length > 0 AndAlso Not types.Contains(Num(p, "KeyProtectorType")) Then Return wrongType
            Return 0
        End Function

        ''' <summary>
        ''' 保護機能 p を削除できるか。自動ロック解除に使う外部キーは 0x8031001F、暗号化済みで保護が有効な
        ''' ボリュームの最後の保護機能は 0x8031001D。
        ''' </summary>
        Private Shared Function DeleteRule(ByVal v As XElement, ByVal p As XElement) As UInteger
            If String.Equals(v.@AutoUnlockProtectorID, p.@ID, StringComparison.OrdinalIgnoreCase) Then Return &H8031001FUI
            If v.<KeyProtector>.Count() = 1 AndAlso Conversion(v) <> 0 AndAlso Not Flag(v, "KeyProtectorsDisabled") Then Return &H8031001DUI
            Return 0
        End Function

        Private Shared Function AddProtector(ByVal v As XElement, ByVal type As UInteger, ByVal friendlyName As Object, ByVal secret As String) As String
            Dim id As String = NewID()
            v.Add(<KeyProtector ID=<%= id %> KeyProtectorType=<%= type %> FriendlyName=<%= If(CStr(friendlyName), "") %> Secret=<%= secret %>/>)
            Return id
        End Function

        Private Shared Function Load() As XDocument
            If IO.File.Exists(StorePath) Then Return XDocument.Load(StorePath)
            Dim doc As New XDocument(<Volumes>
                                         <%= NewVolume("C:", 0) %>
                                         <%= NewVolume("D:", 1) %>
                                         <%= NewVolume("E:", 2) %>
                                     </Volumes>)
            doc.Save(StorePath)
            Return doc
        End Function

        Private Shared Function NewVolume(ByVal letter As String, ByVal type As Integer) As XElement
            Return <Volume DeviceID=<%= "\\?\Volume{" & Guid.NewGuid().ToString() & "}" %> DriveLetter=<%= letter %> VolumeType=<%= type %>
                       ConversionStatus="0" EncryptionMethod="0" Locked="false" KeyProtectorsDisabled="false" IdentificationField="" AutoUnlockProtectorID=""/>
        End Function

        Private Shared Function Volume(ByVal doc As XDocument, ByVal deviceID As String) As XElement
            Dim v As XElement = doc.Root.<Volume>.FirstOrDefault(Function(x) String.Equals(x.@DeviceID, deviceID, StringComparison.OrdinalIgnoreCase))
            If v Is Nothing Then Throw New ManagementException("Not found")
            Return v
        End Function

        Private Shared Function Snapshot(ByVal v As XElement) As Dictionary(Of String, Object)
            ' Only five properties are exposed. The real Win32_EncryptableVolume class has more,
            ' such as PersistentVolumeID and IsVolumeInitializedForProtection, and none of them
            ' exist here.
            Return New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
                {"DeviceID", v.@DeviceID},
                {"DriveLetter", v.@DriveLetter},
                {"VolumeType", Num(v, "VolumeType")},
                {"ConversionStatus", If(Locked(v), UInteger.MaxValue, Conversion(v))},
                {"ProtectionStatus", ProtectionStatus(v)}}
        End Function

        Private Shared Function ProtectionStatus(ByVal v As XElement) As UInteger
            If Locked(v) Then Return 2
            Return If(Conversion(v) = 1 AndAlso v.<KeyProtector>.Any() AndAlso Not Flag(v, "KeyProtectorsDisabled"), 1UI, 0UI)
        End Function

        ' BitLocker が有効 = 保護機能があるか、暗号化されている
        Private Shared Function Activated(ByVal v As XElement) As Boolean
            Return v.<KeyProtector>.Any() OrElse Conversion(v) <> 0
        End Function

        Private Shared Function HasType(ByVal v As XElement, ByVal ParamArray types As UInteger()) As Boolean
            Return v.<KeyProtector>.Any(Function(x) types.Contains(Num(x, "KeyProtectorType")))
        End Function

        Private Shared Function IsOS(ByVal v As XElement) As Boolean
            Return Num(v, "VolumeType") = 0
        End Function

        Private Shared Function Locked(ByVal v As XElement) As Boolean
            Return Flag(v, "Locked")
        End Function

        Private Shared Function Conversion(ByVal v As XElement) As UInteger
            Return Num(v, "ConversionStatus")
        End Function

        Private Shared Function Num(ByVal x As XElement, ByVal name As String) As UInteger
            Return CUInt(Val(x.Attribute(name)?.Value))
        End Function

        Private Shared Function Flag(ByVal x As XElement, ByVal name As String) As Boolean
            Return String.Equals(x.Attribute(name)?.Value, "true", StringComparison.OrdinalIgnoreCase)
        End Function

        Private Shared Function KeyFileName(ByVal p As XElement) As String
            Return p.@ID.Trim("{"c, "}"c) & ".bek"
        End Function

        Private Shared Function NewID() As String
            Return "{" & Guid.NewGuid().ToString().ToUpperInvariant() & "}"
        End Function

        Private Shared Function NewKey() As Byte()
            Dim key(31) As Byte
            Using random = Security.Cryptography.RandomNumberGenerator.Create()
                random.GetBytes(key)
            End Using
            Return key
        End Function

        ''' <summary>
        ''' 48桁の回復パスワード: 6桁ずつ8組(ハイフンか空白で区切ってもよい)、各組は11の倍数で720896未満。
        ''' 正しければハイフン区切りの形を、形式が違えば Nothing を返す。
        ''' </summary>
        Private Shared Function RecoveryPassword(ByVal text As String) As String
            Dim digits As String = If(text, "").Replace("-", "").Replace(" ", "")
            If digits.Length <> 48 OrElse Not digits.All(Function(c) c >= "0"c AndAlso c <= "9"c) Then Return Nothing
            Dim groups As String() = Enumerable.Range(0, 8).Select(Function(i) digits.Substring(i * 6, 6)).ToArray()
            If groups.Any(Function(g) CInt(g) Mod 11 <> 0 OrElse CInt(g) >= 720896) Then Return Nothing
            Return String.Join("-", groups)
        End Function

        Private Shared Function NewRecoveryPassword() As String
            Dim key As Byte() = NewKey()
            Return String.Join("-", Enumerable.Range(0, 8).Select(Function(i) (BitConverter.ToUInt16(key, i * 2) * 11).ToString("D6")))
        End Function

        Private Shared Function ToHex(ByVal bytes As Byte()) As String
            Return BitConverter.ToString(bytes).Replace("-", "")
        End Function

        Private Shared Function FromHex(ByVal text As String) As Byte()
            Return Enumerable.Range(0, Len(text) \ 2).Select(Function(i) Convert.ToByte(text.Substring(i * 2, 2), 16)).ToArray()
        End Function

    End Class

End Namespace
