/* Stand-in for trlib.dll, the native coordinate-transformation library that
 * 028_ProjectionUtilities/KMSInterface/TrLib.vb declares through DllImport.
 * The library itself can't be had: this one answers the TR_ calls by handing the
 * transformations on to PROJ (libproj). Mono's dllmap (ProjectionUtilities.dll.config)
 * points "trlib.dll" at the libtrlib.so built from this file.
 * Minilabels are named as the program passes them (geo_wgs84, utm32_etrs89, dktm1 ...);
 * geographic coordinates go in and out in radians, x = longitude, y = latitude. */
#include <math.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <proj.h>

#define TR_OK 0
#define TR_LABEL_ERROR 1
#define TR_TRANSFORMATION_ERROR 2
#define TR_ALLOCATION_ERROR 3

typedef struct { const char *label; int epsg; } label_epsg;

/* The minilabels this stand-in knows, with the EPSG code PROJ knows them by. */
static const label_epsg LABELS[] = {
    {"geo_wgs84", 4326}, {"geo_etrs89", 4258}, {"geo_euref89", 4258}, {"geo_ed50", 4230},
    {"utm32_etrs89", 25832}, {"utm33_etrs89", 25833}, {"utm31_etrs89", 25831},
    {"utm32_euref89", 25832}, {"utm33_euref89", 25833},
    {"utm32_wgs84", 32632}, {"utm33_wgs84", 32633},
    {"utm32_ed50", 23032}, {"utm33_ed50", 23033},
    {"dktm1", 4093}, {"dktm2", 4094}, {"dktm3", 4095}, {"dktm4", 4096},
    {"kp2000j", 2196}, {"kp2000s", 2197}, {"kp2000b", 2198},
    {"webmrc", 3857}, {"crt_etrs89", 4936}, {"crt_wgs84", 4978},
    {NULL, 0}
};

typedef struct { PJ *pj; int geo_in; int geo_out; } tr_handle;

static PJ_CONTEXT *ctx = NULL;
static int last_error = TR_OK;

static int label_to_epsg(const char *mlb) {
    if (mlb == NULL) return 0;
    for (int i = 0; LABELS[i].label; i++)
        if (strcasecmp(LABELS[i].label, mlb) == 0) return LABELS[i].epsg;
    return 0;
}

static int is_geo(const char *mlb) { return strncasecmp(mlb, "geo_", 4) == 0; }

int TR_InitLibrary(const char *folder) {
    (void)folder; /* the geoid folder is not used: PROJ brings its own grids */
    if (ctx == NULL) ctx = proj_context_create();
    last_error = ctx ? TR_OK : TR_ALLOCATION_ERROR;
    return last_error;
}

int TR_GetLastError(void) { return last_error; }

void TR_TerminateLibrary(void) {
    if (ctx) proj_context_destroy(ctx);
    ctx = NULL;
}

void TR_TerminateThread(void) {}
void TR_AllowUnsafeTransformations(void) {}
void TR_ForbidUnsafeTransformations(void) {}

void *TR_Open(const char *mlb1, const char *mlb2, const char *geoid_name) {
    (void)geoid_name;
    int e1 = label_to_epsg(mlb1), e2 = label_to_epsg(mlb2);
    if (e1 == 0 || e2 == 0) { last_error = TR_LABEL_ERROR; return NULL; }
    if (ctx == NULL && TR_InitLibrary(NULL) != TR_OK) return NULL;
    char s1[32], s2[32];
    snprintf(s1, sizeof s1, "EPSG:%d", e1);
    snprintf(s2, sizeof s2, "EPSG:%d", e2);
    PJ *pj = proj_create_crs_to_crs(ctx, s1, s2, NULL);
    if (pj == NULL) { last_error = TR_LABEL_ERROR; return NULL; }
    /* easting/longitude first, whatever the EPSG axis order */
    PJ *norm = proj_normalize_for_visualization(ctx, pj);
    proj_destroy(pj);
    if (norm == NULL) { last_error = TR_LABEL_ERROR; return NULL; }
    tr_handle *h = malloc(sizeof *h);
    if (h == NULL) { proj_destroy(norm); last_error = TR_ALLOCATION_ERROR; return NULL; }
    h->pj = norm; h->geo_in = is_geo(mlb1); h->geo_out = is_geo(mlb2);
    last_error = TR_OK;
    return h;
}

void TR_Close(void *tr) {
    tr_handle *h = tr;
    if (h == NULL) return;
    proj_destroy(h->pj);
    free(h);
}

static int transform_one(tr_handle *h, double x, double y, double z, double *xo, double *yo, double *zo) {
    if (h == NULL) return TR_TRANSFORMATION_ERROR;
    if (h->geo_in) { x = proj_todeg(x); y = proj_todeg(y); }
    PJ_COORD c = proj_coord(x, y, z, 0);
    c = proj_trans(h->pj, PJ_FWD, c);
    if (c.v[0] == HUGE_VAL || isnan(c.v[0]) || isnan(c.v[1])) return TR_TRANSFORMATION_ERROR;
    if (h->geo_out) { c.v[0] = proj_torad(c.v[0]); c.v[1] = proj_torad(c.v[1]); }
    *xo = c.v[0]; *yo = c.v[1]; *zo = c.v[2];
    return TR_OK;
}

int TR_Transform(void *tr, double *x, double *y, double *z, int npoints) {
    for (int i = 0; i < npoints; i++) {
        double zi = z ? z[i] : 0;
        int e = transform_one(tr, x[i], y[i], zi, &x[i], &y[i], &zi);
        if (e != TR_OK) return last_error = e;
        if (z) z[i] = zi;
    }
    return TR_OK;
}

int TR_TransformPoint(void *tr, double x, double y, double z, double *x_o, double *y_o, double *z_o) {
    return last_error = transform_one(tr, x, y, z, x_o, y_o, z_o);
}

void TR_GetVersion(char *buf, int buf_length) {
    PJ_INFO info = proj_info();
    snprintf(buf, buf_length, "trlib stand-in on PROJ %s", info.release);
}

/* "EPSG:25832" -> "utm32_etrs89"; an unknown input gives an empty label. */
void TR_ImportLabel(const char *input, char *mlb, int buf_length) {
    if (buf_length <= 0) return;
    mlb[0] = 0;
    if (input == NULL || strncasecmp(input, "EPSG:", 5) != 0) return;
    int epsg = atoi(input + 5);
    for (int i = 0; LABELS[i].label; i++)
        if (LABELS[i].epsg == epsg) { snprintf(mlb, buf_length, "%s", LABELS[i].label); return; }
}
