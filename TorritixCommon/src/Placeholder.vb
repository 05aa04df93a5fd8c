Namespace Torritix.Common
End Namespace
