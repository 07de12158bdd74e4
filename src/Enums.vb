Option Strict Off
Option Explicit On

''' <summary>
''' The codes GetLastError reports. The connector itself also reports 1 (nothing connected), 2 (a
''' connect left open) and 1007 (no server class).
''' </summary>
Public Enum TahoeErrorCode
	NoError = 0
	NameIsIllegal = 1001
	WorkspaceNameIsIllegal = 1002
	NoWebService = 1003
	WebNotInit = 1004
	WorkspaceNotSet = 1005
	FolderNotExit = 1006
	FileNotExit = 1008
	LocalFileNotExit = 1009
	FileCannotbeOverWrite = 1010
	SaveServerFailed = 1011
	FileCheckedOutByOther = 1012
	FileNotCheckedOutBeforeSaved = 1013
	WebFileFormatIllegal = 1014
	FileDoubleLocked = 1015
	CheckOutBeforeSave = 1016
	FileDeletedOnServer = 1017
End Enum

''' <summary>What IsFileStatus reports; 0 is an unknown server code and -1 a failure.</summary>
Public Enum FileStatus
	NotExit = 1
	Normal = 2
	LockByMe = 3
	LockByOther = 4
End Enum

Public Enum FolderType
	Personal = 1
End Enum

Public Enum FolderTypeForUI
	Personal = 1
	Workspace_Pub = 2
	System = 3
	RootCategory = 4
End Enum

''' <summary>What SaveFile does with a file that is there: ask, refuse, or overwrite.</summary>
Public Enum TahoeOverWrite
	OverWrite = 1
	None = 3
End Enum
