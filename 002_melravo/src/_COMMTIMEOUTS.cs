/// <summary>
/// Mirrors the Win32 COMMTIMEOUTS layout, field for field, for passing to SetCommTimeouts.
/// </summary>
public struct _COMMTIMEOUTS {
    public int ReadIntervalTimeout ;
    public int ReadTotalTimeoutMultiplier ;
    public int ReadTotalTimeoutConstant ;
    public int WriteTotalTimeoutMultiplier ;
    public int WriteTotalTimeoutConstant;
};
