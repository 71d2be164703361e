Partial Public Class DC_pagespro

End Class
