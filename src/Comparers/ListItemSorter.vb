Imports DuplicateCleaner
Namespace Global.Comparers

End Namespace
