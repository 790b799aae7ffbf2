/*
 * Stand-in for the three native libraries that 013 PathGeneration loads through NativeWrapper
 * (build-style processor, STL reader, slice representation) and for the kernel32 calls that load
 * them (LoadLibrary, GetProcAddress, FreeLibrary). The real libraries are outside code that can't
 * be had here. Under Mono, PathGeneration.dll.config maps kernel32.dll to this library, so
 * NativeWrapper, the three wrapper classes and SliceCreator run unchanged.
 *
 * Only what the wrappers call, written from their callers:
 *  - STL reader: ASCII or binary STL; vertices as float x,y,z (mm), triangles as 3 int32 indices.
 *  - Slice representation (internal unit 0.001 mm): layer k (0..n-1) has z = start + k * thickness
 *    and its outlines are the mesh cut at the middle of the layer, z + thickness / 2, chained into
 *    closed loops; islands group each outer loop (counter-clockwise) with its holes (clockwise).
 *  - Build-style processor: reads a plain text .ebpa build style only (see BuildStyles/ in 013).
 *    The key argument is ignored: no key is made or checked, and no protected file is opened;
 *    a file that is not a plain build style fails to load. Exposure turns the islands of each
 *    deposition layer (heights from the layer_control group: _lc_thickness_1..3, then
 *    _lc_thickness_step) into contour and hatch paths (hatch spacing nf_stepover, contour passes
 *    nf_contours) and export writes them as XML in one file, headed by the build style's exposure
 *    values and the slicing tolerance (nf_slicing_tolerance, mm) as the toolpath's user parameters.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdint.h>
#include <math.h>

typedef int (*progress_cb)(int percent, void **data);

/* ---------------------------------------------------------------- kernel32 */
static const char *lib_names[3] = { "BuildstyleProcessor", "STLReader", "SliceRep" };

void *LoadLibrary(const char *path)
{
    int i;
    const char *base = path, *p;
    for (p = path; p && *p; p++) if (*p == '/' || *p == '\\') base = p + 1;
    for (i = 0; path && i < 3; i++) if (strstr(base, lib_names[i])) return (void *)(intptr_t)(i + 1);
    return NULL;
}

int FreeLibrary(void *h) { return h != NULL; }

/* GetProcAddress is defined at the end, after every export it hands out. */

/* ---------------------------------------------------------------- STL reader */
typedef struct { float *v; int32_t *t; int nv, nt; double mn[3], mx[3]; } stl_reader;

void create_stl_reader(stl_reader **r) { *r = calloc(1, sizeof(stl_reader)); }
void release_stl_reader(stl_reader *r) { if (r) { free(r->v); free(r->t); free(r); } }

static void stl_add(stl_reader *r, float *tri)
{
    int i;
    if (r->nt % 1024 == 0) {
        r->v = realloc(r->v, sizeof(float) * 9 * (r->nt + 1024));
        r->t = realloc(r->t, sizeof(int32_t) * 3 * (r->nt + 1024));
    }
    for (i = 0; i < 3; i++) {
        memcpy(r->v + 3 * r->nv, tri + 3 * i, sizeof(float) * 3);
        r->t[3 * r->nt + i] = r->nv++;
    }
    r->nt++;
}

int read_stl_file(stl_reader *r, const char *file)
{
    FILE *f = fopen(file, "rb");
    long size;
    unsigned char head[84];
    float tri[9];
    int i, k;
    if (!f) return 0;
    fseek(f, 0, SEEK_END); size = ftell(f); fseek(f, 0, SEEK_SET);
    r->nv = r->nt = 0;
    if (size >= 84 && fread(head, 1, 84, f) == 84 &&
        84 + 50L * (long)(head[80] | head[81] << 8 | head[82] << 16 | (uint32_t)head[83] << 24) == size) {
        uint32_t n = head[80] | head[81] << 8 | head[82] << 16 | (uint32_t)head[83] << 24;
        unsigned char rec[50];
        for (i = 0; i < (int)n && fread(rec, 1, 50, f) == 50; i++) { memcpy(tri, rec + 12, 36); stl_add(r, tri); }
    } else {
        char word[64];
        fseek(f, 0, SEEK_SET);
        k = 0;
        while (fscanf(f, "%63s", word) == 1) {
            if (strcmp(word, "vertex") == 0) {
                if (fscanf(f, "%f %f %f", &tri[3 * k], &tri[3 * k + 1], &tri[3 * k + 2]) != 3) break;
                if (++k == 3) { stl_add(r, tri); k = 0; }
            }
        }
    }
    fclose(f);
    for (k = 0; k < 3; k++) { r->mn[k] = INFINITY; r->mx[k] = -INFINITY; }
    for (i = 0; i < r->nv; i++)
        for (k = 0; k < 3; k++) {
            if (r->v[3 * i + k] < r->mn[k]) r->mn[k] = r->v[3 * i + k];
            if (r->v[3 * i + k] > r->mx[k]) r->mx[k] = r->v[3 * i + k];
        }
    return r->nt > 0;
}

int get_vertex_count(stl_reader *r) { return r->nv; }
int get_triangle_count(stl_reader *r) { return r->nt; }
void get_bbox_min_vec3(stl_reader *r, double *v) { memcpy(v, r->mn, sizeof(r->mn)); }
void get_bbox_max_vec3(stl_reader *r, double *v) { memcpy(v, r->mx, sizeof(r->mx)); }
void *get_vertex_buffer(stl_reader *r) { return r->v; }
void *get_triangle_buffer(stl_reader *r) { return r->t; }

/* ---------------------------------------------------------------- slice representation */
enum { fsrOk = 0, fsrInvalidHandle = 1, fsrOperationFailed = 3, fsrInvalidArgument = 5 };

typedef struct { double x, y; } pt;
typedef struct { int n; pt *p; } loop_t;
typedef struct { int closed; int n; pt *p; } path_t;
typedef struct { int64_t z; int nloops; loop_t *loops; int *parent; /* -1 outer, else outer index */
                 int islands; int npaths; path_t *paths; } layer_t;
typedef struct stack_s stack_t;
typedef struct model_s { stack_t *stack; int nlayers; layer_t *layers; } model_t;
struct stack_s { int64_t thickness, zero; double unit; model_t *model; };

int fsrSetAssertCallback(void *cb, void *data) { (void)cb; (void)data; return fsrOk; }

int fsrLayerStackCreate(int64_t *stack, int64_t thickness, int64_t zero, double unit)
{
    stack_t *s;
    if (thickness <= 0 || unit <= 0) return fsrInvalidArgument;
    s = calloc(1, sizeof(stack_t));
    s->thickness = thickness; s->zero = zero; s->unit = unit;
    *stack = (int64_t)(intptr_t)s;
    return fsrOk;
}

int fsrLayerStackCreateModel(int64_t stack, int64_t *model, const char *name)
{
    stack_t *s = (stack_t *)(intptr_t)stack;
    (void)name;
    if (!s) return fsrInvalidHandle;
    if (!s->model) { s->model = calloc(1, sizeof(model_t)); s->model->stack = s; }
    *model = (int64_t)(intptr_t)s->model;
    return fsrOk;
}

static void clear_paths(layer_t *l)
{
    int i;
    for (i = 0; i < l->npaths; i++) free(l->paths[i].p);
    free(l->paths); l->paths = NULL; l->npaths = 0;
}

static void free_layers(model_t *m)
{
    int k, i;
    for (k = 0; k < m->nlayers; k++) {
        layer_t *l = &m->layers[k];
        for (i = 0; i < l->nloops; i++) free(l->loops[i].p);
        free(l->loops); free(l->parent);
        clear_paths(l);
    }
    free(m->layers);
}

static int same(pt a, pt b) { return fabs(a.x - b.x) < 1e-7 && fabs(a.y - b.y) < 1e-7; }

/* The cut point on an edge, computed from the edge's ends in a fixed order so that both
 * triangles sharing the edge give the same point. */
static pt cut(const float *a, const float *b, double h)
{
    pt r;
    double t;
    if (a[2] > b[2] || (a[2] == b[2] && (a[0] > b[0] || (a[0] == b[0] && a[1] > b[1])))) { const float *c = a; a = b; b = c; }
    t = (h - a[2]) / ((double)b[2] - a[2]);
    r.x = a[0] + t * ((double)b[0] - a[0]);
    r.y = a[1] + t * ((double)b[1] - a[1]);
    return r;
}

static void slice_layer(layer_t *l, const float *v, const int32_t *t, int nt, double h)
{
    pt *seg = malloc(sizeof(pt) * 2 * (nt + 1));
    char *used;
    int ns = 0, i, j, k;
    for (i = 0; i < nt; i++) {
        const float *p[3];
        pt q[2];
        int nq = 0;
        for (k = 0; k < 3; k++) p[k] = v + 3 * t[3 * i + k];
        for (k = 0; k < 3; k++) {
            const float *a = p[k], *b = p[(k + 1) % 3];
            if ((a[2] >= h) != (b[2] >= h) && nq < 2) q[nq++] = cut(a, b, h);
        }
        if (nq == 2 && !same(q[0], q[1])) { seg[2 * ns] = q[0]; seg[2 * ns + 1] = q[1]; ns++; }
    }
    used = calloc(ns + 1, 1);
    for (i = 0; i < ns; i++) {
        loop_t lp;
        int cap = 16, found = 1;
        if (used[i]) continue;
        used[i] = 1;
        lp.p = malloc(sizeof(pt) * cap);
        lp.p[0] = seg[2 * i]; lp.p[1] = seg[2 * i + 1]; lp.n = 2;
        while (found && !same(lp.p[lp.n - 1], lp.p[0])) {
            found = 0;
            for (j = 0; j < ns; j++) {
                if (used[j]) continue;
                for (k = 0; k < 2; k++) {
                    if (same(seg[2 * j + k], lp.p[lp.n - 1])) {
                        if (lp.n == cap) { cap *= 2; lp.p = realloc(lp.p, sizeof(pt) * cap); }
                        lp.p[lp.n++] = seg[2 * j + 1 - k];
                        used[j] = 1; found = 1;
                        break;
                    }
                }
                if (found) break;
            }
        }
        if (same(lp.p[lp.n - 1], lp.p[0]) && lp.n > 3) {
            lp.n--; /* closed: drop the repeated start */
            l->loops = realloc(l->loops, sizeof(loop_t) * (l->nloops + 1));
            l->loops[l->nloops++] = lp;
        } else {
            free(lp.p); /* an open chain is not an outline */
        }
    }
    free(used); free(seg);
}

int fsrSliceTriangleMesh(int64_t model, const float *v, int nv, const int32_t *t, int nt,
                         int64_t start, int64_t thickness, int n, int solid)
{
    model_t *m = (model_t *)(intptr_t)model;
    int k;
    (void)nv; (void)solid;
    if (!m) return fsrInvalidHandle;
    if (thickness <= 0 || n < 0) return fsrInvalidArgument;
    free_layers(m);
    m->layers = calloc(n + 1, sizeof(layer_t));
    m->nlayers = n;
    for (k = 0; k < n; k++) {
        int64_t z = start + (int64_t)k * thickness;
        m->layers[k].z = z;
        slice_layer(&m->layers[k], v, t, nt, (z + thickness / 2.0) * m->stack->unit);
    }
    return fsrOk;
}

static double area(const loop_t *l)
{
    double a = 0;
    int i;
    for (i = 0; i < l->n; i++) { pt p = l->p[i], q = l->p[(i + 1) % l->n]; a += p.x * q.y - q.x * p.y; }
    return a / 2;
}

static int inside(const loop_t *l, pt p)
{
    int i, in = 0;
    for (i = 0; i < l->n; i++) {
        pt a = l->p[i], b = l->p[(i + 1) % l->n];
        if ((a.y > p.y) != (b.y > p.y) && p.x < a.x + (p.y - a.y) * (b.x - a.x) / (b.y - a.y)) in = !in;
    }
    return in;
}

static void reverse(loop_t *l)
{
    int i;
    for (i = 0; i < l->n / 2; i++) { pt c = l->p[i]; l->p[i] = l->p[l->n - 1 - i]; l->p[l->n - 1 - i] = c; }
}

int fsrModelCreateIslandsFromRawPolygons(int64_t model, int64_t z_start, int64_t z_end)
{
    model_t *m = (model_t *)(intptr_t)model;
    int k, i, j;
    if (!m) return fsrInvalidHandle;
    for (k = 0; k < m->nlayers; k++) {
        layer_t *l = &m->layers[k];
        int *depth;
        if (l->z < z_start || l->z > z_end) continue;
        depth = calloc(l->nloops + 1, sizeof(int));
        free(l->parent);
        l->parent = malloc(sizeof(int) * (l->nloops + 1));
        l->islands = 0;
        for (i = 0; i < l->nloops; i++)
            for (j = 0; j < l->nloops; j++)
                if (i != j && inside(&l->loops[j], l->loops[i].p[0])) depth[i]++;
        for (i = 0; i < l->nloops; i++) {
            double a = area(&l->loops[i]);
            l->parent[i] = -1;
            if (depth[i] % 2 == 0) { l->islands++; if (a < 0) reverse(&l->loops[i]); continue; }
            if (a > 0) reverse(&l->loops[i]);
            /* a hole belongs to the smallest outer loop around it */
            for (j = 0; j < l->nloops; j++)
                if (depth[j] == depth[i] - 1 && inside(&l->loops[j], l->loops[i].p[0]) &&
                    (l->parent[i] < 0 || fabs(area(&l->loops[j])) < fabs(area(&l->loops[l->parent[i]]))))
                    l->parent[i] = j;
        }
        free(depth);
    }
    return fsrOk;
}

int fsrLayerStackGetFirstModelHandle(int64_t stack, int control, int64_t *model)
{
    stack_t *s = (stack_t *)(intptr_t)stack;
    (void)control;
    if (!s) return fsrInvalidHandle;
    *model = (int64_t)(intptr_t)s->model;
    return fsrOk;
}

int fsrLayerStackGetNextModelHandle(int64_t *model, int control)
{
    (void)control;
    *model = 0; /* one model a stack */
    return fsrOk;
}

int fsrLayerStackReleaseModelHandle(int64_t model) { return model ? fsrOk : fsrInvalidHandle; }

int fsrLayerStackDestroy(int64_t stack)
{
    stack_t *s = (stack_t *)(intptr_t)stack;
    if (!s) return fsrInvalidHandle;
    if (s->model) { free_layers(s->model); free(s->model); }
    free(s);
    return fsrOk;
}

int fsrModelGetFirstLayerHandle(int64_t model, int control, int64_t *layer)
{
    model_t *m = (model_t *)(intptr_t)model;
    (void)control;
    if (!m) return fsrInvalidHandle;
    if (m->nlayers == 0) return fsrOperationFailed;
    *layer = (int64_t)(intptr_t)&m->layers[0];
    return fsrOk;
}

int fsrModelGetLastLayerHandle(int64_t model, int control, int64_t *layer)
{
    model_t *m = (model_t *)(intptr_t)model;
    (void)control;
    if (!m) return fsrInvalidHandle;
    if (m->nlayers == 0) return fsrOperationFailed;
    *layer = (int64_t)(intptr_t)&m->layers[m->nlayers - 1];
    return fsrOk;
}

int fsrLayerGetZposition(int64_t layer, int64_t *z)
{
    if (!layer) return fsrInvalidHandle;
    *z = ((layer_t *)(intptr_t)layer)->z;
    return fsrOk;
}

int fsrModelReleaseLayerHandle(int64_t layer, int instant) { (void)instant; return layer ? fsrOk : fsrInvalidHandle; }

/* ---------------------------------------------------------------- build-style processor */
enum { bsOk = 0, bsInvalidBuildstyleHandle = 1, bsInvalidLayerStackHandle = 2, bsInvalidLayerModelHandle = 3,
       bsOperationFailed = 5, bsCancelledByUser = 6, bsInvalidExportFilter = 10, bsInvalidPathArgument = 11 };
enum { ptReal = 1, ptInt = 2, ptChoice = 3, ptBool = 4 };

typedef struct { char id[64], name[128]; int type; double real; int ival; char str[128]; } param_t;
typedef struct { char id[64], name[128]; int n; param_t *p; } group_t;
typedef struct { int ngroups; group_t *g; int nabout; char (*about)[256]; } buildstyle_t;

static const char filter_id[] = "xml_toolpath", filter_name[] = "XML toolpath", filter_ext[] = "xml";

int bdsp_init(const char *a, const char *b) { (void)a; (void)b; return 0; }
int bdsp_exit(void) { return 0; }
int bdsp_set_assert_callback(void *cb, void *data) { (void)cb; (void)data; return bsOk; }

static void trim(char *s)
{
    char *e = s + strlen(s);
    while (e > s && (e[-1] == '\n' || e[-1] == '\r' || e[-1] == ' ' || e[-1] == '\t')) *--e = 0;
}

static void release_bs(buildstyle_t *b)
{
    int i;
    for (i = 0; i < b->ngroups; i++) free(b->g[i].p);
    free(b->g); free(b->about); free(b);
}

/* Plain build style: "[group_id|Group name]" opens a group, "id|Name|real|int|bool|choice|value"
 * adds a parameter to it, lines in an "[about]" group are about-info, "#" starts a comment. */
int bdsp_load_buildstyle(const char *path, const char *key, int key_size, int64_t *handle)
{
    FILE *f = fopen(path, "r");
    char line[512];
    buildstyle_t *b;
    group_t *g = NULL;
    int about = 0, ok = 1;
    (void)key; (void)key_size;
    *handle = 0;
    if (!f) return bsOperationFailed;
    b = calloc(1, sizeof(buildstyle_t));
    while (ok && fgets(line, sizeof line, f)) {
        char *s = line;
        trim(s);
        while (*s == ' ' || *s == '\t') s++;
        if (*s == 0 || *s == '#') continue;
        if (*s == '[') {
            char *bar = strchr(s, '|'), *end = strchr(s, ']');
            if (!end) { ok = 0; break; }
            *end = 0;
            about = strcmp(s + 1, "about") == 0;
            if (about) continue;
            if (!bar) { ok = 0; break; }
            *bar = 0;
            b->g = realloc(b->g, sizeof(group_t) * (b->ngroups + 1));
            g = &b->g[b->ngroups++];
            memset(g, 0, sizeof *g);
            snprintf(g->id, sizeof g->id, "%s", s + 1);
            snprintf(g->name, sizeof g->name, "%s", bar + 1);
        } else if (about) {
            b->about = realloc(b->about, sizeof(*b->about) * (b->nabout + 1));
            snprintf(b->about[b->nabout++], 256, "%s", s);
        } else {
            char *f1 = strchr(s, '|'), *f2 = f1 ? strchr(f1 + 1, '|') : NULL, *f3 = f2 ? strchr(f2 + 1, '|') : NULL;
            param_t *p;
            if (!g || !f3) { ok = 0; break; }
            *f1 = *f2 = *f3 = 0;
            g->p = realloc(g->p, sizeof(param_t) * (g->n + 1));
            p = &g->p[g->n++];
            memset(p, 0, sizeof *p);
            snprintf(p->id, sizeof p->id, "%s", s);
            snprintf(p->name, sizeof p->name, "%s", f1 + 1);
            if (strcmp(f2 + 1, "real") == 0) { p->type = ptReal; p->real = atof(f3 + 1); }
            else if (strcmp(f2 + 1, "int") == 0) { p->type = ptInt; p->ival = atoi(f3 + 1); }
            else if (strcmp(f2 + 1, "bool") == 0) { p->type = ptBool; p->ival = strcmp(f3 + 1, "true") == 0; }
            else if (strcmp(f2 + 1, "choice") == 0) { p->type = ptChoice; snprintf(p->str, sizeof p->str, "%s", f3 + 1); }
            else ok = 0;
        }
    }
    fclose(f);
    if (!ok || b->ngroups == 0) { release_bs(b); return bsOperationFailed; }
    *handle = (int64_t)(intptr_t)b;
    return bsOk;
}

int bdsp_release_buildstyle(int64_t h) { if (!h) return 0; release_bs((buildstyle_t *)(intptr_t)h); return 1; }

int64_t bdsp_about_info_get_handle(int64_t h)
{
    buildstyle_t *b = (buildstyle_t *)(intptr_t)h;
    return b && b->nabout ? h : 0;
}
int bdsp_about_info_get_count(int64_t h) { return h ? ((buildstyle_t *)(intptr_t)h)->nabout : 0; }
const char *bdsp_about_info_get(int64_t h, int i)
{
    buildstyle_t *b = (buildstyle_t *)(intptr_t)h;
    return b && i >= 0 && i < b->nabout ? b->about[i] : "";
}
void bdsp_release_about_info_handle(int64_t h) { (void)h; }

int bdsp_get_param_group_count(int64_t h, int *n)
{
    if (!h) return bsInvalidBuildstyleHandle;
    *n = ((buildstyle_t *)(intptr_t)h)->ngroups;
    return bsOk;
}
int64_t bdsp_get_param_group(int64_t h, int i)
{
    buildstyle_t *b = (buildstyle_t *)(intptr_t)h;
    return b && i >= 0 && i < b->ngroups ? (int64_t)(intptr_t)&b->g[i] : 0;
}
const char *bdsp_get_param_group_name(int64_t g) { return g ? ((group_t *)(intptr_t)g)->name : ""; }
const char *bdsp_get_param_group_id(int64_t g) { return g ? ((group_t *)(intptr_t)g)->id : ""; }
int bdsp_get_param_item_count(int64_t g, int *n)
{
    if (!g) return bsOperationFailed;
    *n = ((group_t *)(intptr_t)g)->n;
    return bsOk;
}
int64_t bdsp_param_group_get_param(int64_t g, int i)
{
    group_t *gr = (group_t *)(intptr_t)g;
    return gr && i >= 0 && i < gr->n ? (int64_t)(intptr_t)&gr->p[i] : 0;
}
int64_t bdsp_param_group_find_param(int64_t g, const char *id)
{
    group_t *gr = (group_t *)(intptr_t)g;
    int i;
    for (i = 0; gr && i < gr->n; i++) if (strcmp(gr->p[i].id, id) == 0) return (int64_t)(intptr_t)&gr->p[i];
    return 0;
}
#define PARAM(h) ((param_t *)(intptr_t)(h))
const char *bdsp_param_item_get_name(int64_t p) { return p ? PARAM(p)->name : ""; }
const char *bdsp_param_item_get_id(int64_t p) { return p ? PARAM(p)->id : ""; }
int bdsp_param_item_get_type(int64_t p) { return p ? PARAM(p)->type : 0; }
/* Only the current value is kept, so every attribute reads it. */
double bdsp_param_item_get_real(int64_t p, int attr) { (void)attr; return p ? PARAM(p)->real : 0; }
int bdsp_param_item_get_int(int64_t p, int attr) { (void)attr; return p ? PARAM(p)->ival : 0; }
int bdsp_param_item_get_bool(int64_t p, int attr) { (void)attr; return p ? PARAM(p)->ival : 0; }
const char *bdsp_param_item_get_str(int64_t p, int attr) { (void)attr; return p ? PARAM(p)->str : ""; }
int bdsp_param_item_set_value_int(int64_t p, int v) { if (!p || PARAM(p)->type != ptInt) return bsOperationFailed; PARAM(p)->ival = v; return bsOk; }
int bdsp_param_item_set_value_bool(int64_t p, int v) { if (!p || PARAM(p)->type != ptBool) return bsOperationFailed; PARAM(p)->ival = v != 0; return bsOk; }
int bdsp_param_item_set_value_real(int64_t p, double v) { if (!p || PARAM(p)->type != ptReal) return bsOperationFailed; PARAM(p)->real = v; return bsOk; }
int bdsp_param_item_set_value_str(int64_t p, const char *v)
{
    if (!p || PARAM(p)->type != ptChoice) return bsOperationFailed;
    snprintf(PARAM(p)->str, sizeof PARAM(p)->str, "%s", v);
    return bsOk;
}

static param_t *find(buildstyle_t *b, const char *id)
{
    int i;
    for (i = 0; i < b->ngroups; i++) {
        int64_t p = bdsp_param_group_find_param((int64_t)(intptr_t)&b->g[i], id);
        if (p) return PARAM(p);
    }
    return NULL;
}

static double real_of(buildstyle_t *b, const char *id, double dflt)
{
    param_t *p = find(b, id);
    if (!p) return dflt;
    return p->type == ptReal ? p->real : p->type == ptInt ? p->ival : dflt;
}

int bdsp_is_preprocess_layer_stack_func_available(int64_t h) { (void)h; return 0; }
int bdsp_preprocess_layer_stack(int64_t s, int64_t b, int64_t *m, int n, int64_t t, progress_cb cb, void *d)
{
    (void)s; (void)b; (void)m; (void)n; (void)t; (void)cb; (void)d;
    return bsOperationFailed;
}

static void add_path(layer_t *l, int closed, const pt *p, int n)
{
    path_t *q;
    l->paths = realloc(l->paths, sizeof(path_t) * (l->npaths + 1));
    q = &l->paths[l->npaths++];
    q->closed = closed; q->n = n;
    q->p = malloc(sizeof(pt) * n);
    memcpy(q->p, p, sizeof(pt) * n);
}

static int cmp_double(const void *a, const void *b)
{
    double x = *(const double *)a, y = *(const double *)b;
    return x < y ? -1 : x > y;
}

/* Contours of every loop, then hatch lines along x at the stepover, inside by the even-odd rule;
 * added to the layer's paths, which the caller has cleared. */
static void expose_layer(layer_t *l, double stepover, int contours)
{
    double ymin = INFINITY, ymax = -INFINITY, y, *xs;
    int i, j, c, nx;
    for (c = 0; c < contours; c++)
        for (i = 0; i < l->nloops; i++) add_path(l, 1, l->loops[i].p, l->loops[i].n);
    if (stepover <= 0 || l->nloops == 0) return;
    for (i = 0; i < l->nloops; i++)
        for (j = 0; j < l->loops[i].n; j++) {
            if (l->loops[i].p[j].y < ymin) ymin = l->loops[i].p[j].y;
            if (l->loops[i].p[j].y > ymax) ymax = l->loops[i].p[j].y;
        }
    for (i = 0, nx = 0; i < l->nloops; i++) nx += l->loops[i].n;
    xs = malloc(sizeof(double) * (nx + 1));
    for (y = ymin + stepover / 2; y < ymax - 1e-9; y += stepover) {
        int n = 0;
        for (i = 0; i < l->nloops; i++)
            for (j = 0; j < l->loops[i].n; j++) {
                pt a = l->loops[i].p[j], b = l->loops[i].p[(j + 1) % l->loops[i].n];
                if ((a.y > y) != (b.y > y)) xs[n++] = a.x + (y - a.y) * (b.x - a.x) / (b.y - a.y);
            }
        qsort(xs, n, sizeof(double), cmp_double);
        for (i = 0; i + 1 < n; i += 2) {
            pt seg[2];
            seg[0].x = xs[i]; seg[0].y = y; seg[1].x = xs[i + 1]; seg[1].y = y;
            add_path(l, 0, seg, 2);
        }
    }
    free(xs);
}

int bdsp_create_exposure_data(int64_t stack, int64_t model, int64_t bs, int64_t ctx, int64_t z_start, int64_t z_end,
                              int64_t thickness, int delete_existing, const char *material, progress_cb cb, void *data)
{
    stack_t *s = (stack_t *)(intptr_t)stack;
    model_t *m = (model_t *)(intptr_t)model;
    buildstyle_t *b = (buildstyle_t *)(intptr_t)bs;
    double next_mm, lc[4];
    int k, layer_no = 0;
    (void)ctx; (void)delete_existing; (void)material; (void)thickness;
    if (!b) return bsInvalidBuildstyleHandle;
    if (!s) return bsInvalidLayerStackHandle;
    if (!m || m->stack != s) return bsInvalidLayerModelHandle;
    /* Deposition layer heights: the first three thicknesses, then the step. Without a layer
     * control group, every slice is a deposition layer. */
    lc[0] = real_of(b, "_lc_thickness_1", 0); lc[1] = real_of(b, "_lc_thickness_2", lc[0]);
    lc[2] = real_of(b, "_lc_thickness_3", lc[1]); lc[3] = real_of(b, "_lc_thickness_step", lc[2]);
    next_mm = lc[0];
    for (k = 0; k < m->nlayers; k++) {
        layer_t *l = &m->layers[k];
        double z_mm = (l->z + s->thickness) * s->unit; /* the layer's top */
        clear_paths(l);
        if (l->z < z_start || l->z > z_end) continue;
        if (next_mm > 0) {
            if (z_mm < next_mm - s->thickness * s->unit / 2) continue;
            while (next_mm > 0 && next_mm <= z_mm + s->thickness * s->unit / 2) {
                double d = lc[++layer_no < 3 ? layer_no : 3];
                next_mm = d > 0 ? next_mm + d : 0;
            }
        }
        expose_layer(l, real_of(b, "nf_stepover", 0), (int)real_of(b, "nf_contours", 1));
    }
    if (cb && !cb(100, &data)) return bsCancelledByUser;
    return bsOk;
}

int bdsp_export_filter_get_count(int64_t bs) { return bs ? 1 : 0; }
const char *bdsp_export_filter_get_id(int64_t bs, int i) { (void)bs; return i == 0 ? filter_id : ""; }
const char *bdsp_export_filter_get_name(int64_t bs, int i) { (void)bs; return i == 0 ? filter_name : ""; }
const char *bdsp_export_filter_get_extension(int64_t bs, int i) { (void)bs; return i == 0 ? filter_ext : ""; }
int bdsp_export_filter_get_multifile(int64_t bs, int i, int *multi)
{
    if (!bs) return bsInvalidBuildstyleHandle;
    if (i != 0) return bsInvalidExportFilter;
    *multi = 0;
    return bsOk;
}

static void write_layer(FILE *f, const layer_t *l, int64_t thickness, double unit)
{
    int i, j;
    fprintf(f, " <Layer z=\"%.4f\">\n", (l->z + thickness) * unit);
    for (i = 0; i < l->npaths; i++) {
        fprintf(f, "  <Path type=\"%s\">", l->paths[i].closed ? "contour" : "hatch");
        for (j = 0; j < l->paths[i].n; j++) fprintf(f, "<P x=\"%.4f\" y=\"%.4f\"/>", l->paths[i].p[j].x, l->paths[i].p[j].y);
        if (l->paths[i].closed) fprintf(f, "<P x=\"%.4f\" y=\"%.4f\"/>", l->paths[i].p[0].x, l->paths[i].p[0].y);
        fprintf(f, "</Path>\n");
    }
    fprintf(f, " </Layer>\n");
}

/* The exposure group's values and the slicing tolerance, as <UserParameter name= value=/> lines. */
static void write_user_parameters(FILE *f, const buildstyle_t *b, double tolerance)
{
    int i, j;
    for (i = 0; i < b->ngroups; i++) {
        if (strcmp(b->g[i].id, "exposure") != 0) continue;
        for (j = 0; j < b->g[i].n; j++) {
            const param_t *p = &b->g[i].p[j];
            fprintf(f, " <UserParameter name=\"%s\" value=\"", p->id);
            if (p->type == ptReal) fprintf(f, "%.15g", p->real);
            else if (p->type == ptInt) fprintf(f, "%d", p->ival);
            else if (p->type == ptBool) fprintf(f, "%s", p->ival ? "true" : "false");
            else fprintf(f, "%s", p->str);
            fprintf(f, "\"/>\n");
        }
    }
    fprintf(f, " <UserParameter name=\"nf_slicing_tolerance\" value=\"%.15g\"/>\n", tolerance);
}

/* The caller passes the path's UTF-8 bytes with a terminating zero. */
int bdsp_export(int64_t stack, int64_t bs, const char *filter, const char *path, int64_t *models, int nmodels,
                progress_cb cb, void *data)
{
    stack_t *s = (stack_t *)(intptr_t)stack;
    int k;
    FILE *f;
    if (!bs) return bsInvalidBuildstyleHandle;
    if (!s) return bsInvalidLayerStackHandle;
    if (!filter || strcmp(filter, filter_id) != 0) return bsInvalidExportFilter;
    if (nmodels < 1 || !models || models[0] != (int64_t)(intptr_t)s->model) return bsInvalidLayerModelHandle;
    if (!path || !(f = fopen(path, "w"))) return bsInvalidPathArgument;
    fprintf(f, "<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<Toolpath>\n");
    write_user_parameters(f, (buildstyle_t *)(intptr_t)bs, s->thickness * s->unit);
    for (k = 0; k < s->model->nlayers; k++) {
        const layer_t *l = &s->model->layers[k];
        if (l->npaths == 0) continue;
        write_layer(f, l, s->thickness, s->unit);
    }
    fprintf(f, "</Toolpath>\n"); fclose(f);
    if (cb && !cb(100, &data)) return bsCancelledByUser;
    return bsOk;
}

/* ---------------------------------------------------------------- GetProcAddress */
#define E(f) { #f, (void *)f }
static const struct { const char *name; void *fn; } exports[3][40] = {
    { E(bdsp_init), E(bdsp_exit), E(bdsp_set_assert_callback), E(bdsp_load_buildstyle), E(bdsp_release_buildstyle),
      E(bdsp_about_info_get_handle), E(bdsp_about_info_get_count), E(bdsp_about_info_get), E(bdsp_release_about_info_handle),
      E(bdsp_get_param_group_count), E(bdsp_get_param_group), E(bdsp_get_param_group_name), E(bdsp_get_param_group_id),
      E(bdsp_get_param_item_count), E(bdsp_param_group_get_param), E(bdsp_param_group_find_param),
      E(bdsp_param_item_get_name), E(bdsp_param_item_get_id), E(bdsp_param_item_get_type), E(bdsp_param_item_get_real),
      E(bdsp_param_item_get_int), E(bdsp_param_item_get_bool), E(bdsp_param_item_get_str),
      E(bdsp_param_item_set_value_int), E(bdsp_param_item_set_value_bool), E(bdsp_param_item_set_value_real),
      E(bdsp_param_item_set_value_str), E(bdsp_is_preprocess_layer_stack_func_available), E(bdsp_preprocess_layer_stack),
      E(bdsp_create_exposure_data), E(bdsp_export_filter_get_count), E(bdsp_export_filter_get_id),
      E(bdsp_export_filter_get_name), E(bdsp_export_filter_get_extension), E(bdsp_export_filter_get_multifile),
      E(bdsp_export) },
    { E(create_stl_reader), E(release_stl_reader), E(read_stl_file), E(get_vertex_count), E(get_triangle_count),
      E(get_bbox_min_vec3), E(get_bbox_max_vec3), E(get_vertex_buffer), E(get_triangle_buffer) },
    { E(fsrSetAssertCallback), E(fsrLayerStackCreate), E(fsrLayerStackCreateModel), E(fsrSliceTriangleMesh),
      E(fsrModelCreateIslandsFromRawPolygons), E(fsrLayerStackGetFirstModelHandle), E(fsrLayerStackGetNextModelHandle),
      E(fsrLayerStackReleaseModelHandle), E(fsrLayerStackDestroy), E(fsrModelGetFirstLayerHandle),
      E(fsrModelGetLastLayerHandle), E(fsrLayerGetZposition), E(fsrModelReleaseLayerHandle) } };

void *GetProcAddress(void *h, const char *name)
{
    intptr_t lib = (intptr_t)h - 1;
    int i;
    if (lib < 0 || lib > 2 || !name) return NULL;
    for (i = 0; i < 40 && exports[lib][i].name; i++) if (strcmp(exports[lib][i].name, name) == 0) return exports[lib][i].fn;
    return NULL;
}
