/* Stand-in for HiViewer.dll, the viewer's native parsing library, which is not to be had:
 * CsvRead reads the rows of one .hrp day file (ClassDataReader2300), AtoF/AtoI read a number
 * from a zero-ended field of a 3169 .csv buffer (ClassDataReaderCSV).
 * Built into libwinapi.so; BrilavelSmartSiteData.dll.config maps "HiViewer.dll" to it.
 *
 * Day file: HeaderLineCount header lines, then one row a time stamp:
 *   yyyy/MM/dd HH:mm:ss,v1,...,vN     (N = MemberCount; '-' also separates the date)
 * Dates cross as OLE Automation dates (days since 1899-12-30), as .NET marshals a DateTime.
 * Rows dated FileDate's day are stored from StartIndex on, at most up to ArraySize:
 * DataDate[i] = time, DataX[i] = the row's number among the file's data rows,
 * DataY[m * ArraySize + i] = value of member m (an empty or non-numeric field gives NaN).
 * OptSkip0Hour drops the 00:00:00 row, OptOnly0Hour keeps only that row.
 * *pReadCount = rows stored; returns 1, or 0 if the file cannot be opened. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <math.h>

/* days from 0001-01-01 to y-m-d, proleptic Gregorian */
static long days_from_civil(int y, int m, int d) {
    static const int before[] = {0, 31, 59, 90, 120, 151, 181, 212, 243, 273, 304, 334};
    long yy = y - 1;
    long n = yy * 365 + yy / 4 - yy / 100 + yy / 400 + before[m - 1] + d - 1;
    if (m > 2 && ((y % 4 == 0 && y % 100 != 0) || y % 400 == 0)) n++;
    return n;
}

static double ole_date(int y, int mo, int d, int h, int mi, int s) {
    return (double)(days_from_civil(y, mo, d) - days_from_civil(1899, 12, 30))
           + (h * 3600 + mi * 60 + s) / 86400.0;
}

static int parse_stamp(const char *f, double *ole, long *day, int *sec) {
    int y, mo, d, h, mi, s;
    while (*f == '"' || *f == ' ') f++;
    if (sscanf(f, "%d%*[/-]%d%*[/-]%d %d:%d:%d", &y, &mo, &d, &h, &mi, &s) != 6) return 0;
    if (mo < 1 || mo > 12) return 0;
    *ole = ole_date(y, mo, d, h, mi, s);
    *day = days_from_civil(y, mo, d);
    *sec = h * 3600 + mi * 60 + s;
    return 1;
}

static float parse_value(const char *f) {
    char *end;
    while (*f == ' ' || *f == '"') f++;
    double v = strtod(f, &end);
    return end == f ? NAN : (float)v;
}

int CsvRead(int *pReadCount, const char *FileName, int MemberCount, int HeaderLineCount,
            double FileDate, int StartIndex, int ArraySize, double *DataDate, int *DataX,
            float *DataY, int OptSkip0Hour, int OptOnly0Hour) {
    *pReadCount = 0;
    char *path = strdup(FileName ? FileName : "");
    for (char *c = path; *c; c++) if (*c == '\\') *c = '/';
    FILE *fp = fopen(path, "rb");
    free(path);
    if (!fp) return 0;

    long fileday = (long)floor(FileDate) + days_from_civil(1899, 12, 30);
    char line[65536];
    int row = 0, n = StartIndex, header = HeaderLineCount;
    while (n < ArraySize && fgets(line, sizeof line, fp)) {
        if (header > 0) { header--; continue; }
        line[strcspn(line, "\r\n")] = 0;
        char *field = line, *comma = strchr(field, ',');
        if (comma) *comma = 0;
        double ole; long day; int sec;
        int ok = parse_stamp(field, &ole, &day, &sec);
        int thisrow = row++;
        if (!ok || day != fileday) continue;
        if (OptSkip0Hour && sec == 0) continue;
        if (OptOnly0Hour && sec != 0) continue;
        DataDate[n] = ole;
        DataX[n] = thisrow;
        for (int m = 0; m < MemberCount; m++) {
            field = comma ? comma + 1 : NULL;
            comma = field ? strchr(field, ',') : NULL;
            if (comma) *comma = 0;
            DataY[(long)m * ArraySize + n] = field ? parse_value(field) : NAN;
        }
        n++;
    }
    fclose(fp);
    *pReadCount = n - StartIndex;
    return 1;
}

float AtoF(const char *Buf) { return (float)atof(Buf); }

int AtoI(const char *Buf) { return atoi(Buf); }
