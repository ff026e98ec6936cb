' Declares two COM enumerations, each tied to a type-library entry by GUID and type identifier.
' Both hold integer licensing error codes: negative results from seat check-out and check-in, and
' positive categories naming the operation that failed.
Imports CodeBase
Imports System.Runtime.InteropServices

Namespace Global.CrypKeyCOM7Lib
''' <summary>
''' These values cross COM as plain integers, so each must equal the library's constant.
''' </summary>
<Guid("A3200331-1AAA-4D7A-8422-CF787DCF15F1")>
<TypeIdentifier("3f6a5977-b2a9-48c1-b6c6-d0250962d74e", "CrypKeyCOM7Lib.CKCheckOUTINModuleErrorEnum")>
Public Enum CKCheckOUTINModuleErrorEnum As Integer
	'This error can happen if user has not call initcrypKey() while using checkinout
	CHECKOUTINMODULE_INITCRYPKEY_NOT_CALLED = -1
	CHECKOUTINMODULE_MAX_SEATSPERTHREAD_EXCEEDED = -2
	CHECKOUTINMODULE_NO_FREE_LICENSES = -3
	CHECKOUTINMODULE_INVALID_HANDLE = -4
End Enum
End Namespace

Namespace Global.CrypKeyCOM7Lib
<TypeIdentifier("3f6a5977-b2a9-48c1-b6c6-d0250962d74e", "CrypKeyCOM7Lib.CKExplainEnum")>
<Guid("989DEDAB-F492-4610-8E0D-0079C2460FC5")>
Public Enum CKExplainEnum As Integer
	''' <summary>
	''' Categories run from 1 to 13 without gaps.
	''' </summary>
	CKAuthError = 1
	CKSiteCodeError = 2
	CKSaveSiteKeyError = 3
	CKRegisterTransferError = 4
	CKTransferOutError = 5
	CKTransferInError = 6
	CKDirectTransferError = 7
	CKInitializeError = 8
	CKReadyToTryError = 9
	CKKillLicenseError = 10
	CKAcquireError = 11
	CKHardDriveError = 12
	CKFloatSnapError = 13
	''' <summary>
	''' Internal errors use 999, set apart from the operation categories.
	''' </summary>
	CKCrypKeyCOMInternal = 999
End Enum
End Namespace
