/*
 * Stand-in for the NI-Motion driver library FlexMotion32.dll (the motion board is a device): one simulated
 * PCI-7344 board, ID 1, with four stepper axes. Built by 004_CalveLor's project with gcc -shared -fPIC and
 * copied beside every program that uses CalveLor, where a Declare ... Lib "FlexMotion32.dll" finds it.
 * It exports the 52 functions CalveLor calls, with the signatures of FLEXMOTN.vb.
 *
 * Each axis has a physical position in steps. Moves run in real time at the loaded speed (no ramps) and are
 * worked out whenever the board is asked anything, so positions, encoders, switch inputs and the move-complete
 * and search status follow the commands. Per axis the mechanics below fix where the reverse limit switch, the
 * home switch edge (the switch is made at and below it), the forward limit switch and the first encoder index
 * mark above home are; index marks repeat once per motor revolution (the loaded steps per revolution).
 * Enabled limit switches, enabled software limits and (outside a home search) enabled home inputs halt the
 * axis when it reaches them. Home search: reverse search (or forward, turning at the forward limit) to the
 * home edge; index search: to the next index mark in the search direction. No trigger input is wired, so
 * high-speed capture never fires. Calls to other board IDs return NIMC_badBoardIDError.
 */
#include <math.h>
#include <stdint.h>
#include <string.h>
#include <stdio.h>
#include <time.h>

#define BOARD_ID 1
#define NAX 4
#define ERR_BOARD (-70012)
#define ERR_AXIS (-70006)

/* mechanics in steps: reverse limit, home edge, forward limit, first index mark above home, start position */
static const double MECH[NAX + 1][5] = {
    {0, 0, 0, 0, 0},
    {-6400, 0, 120000, 1600, 25600},   /* axis 1: X */
    {-6400, 0, 112000, 1600, 19200},   /* axis 2: Y */
    {-12800, 0, 38400, 1600, 12800},   /* axis 3: Z */
    {-6400, 0, 38400, 1600, 12800},    /* axis 4: W */
};

enum { IDLE = 0, MOVING = 1, VELOCITY = 2 };
enum { NOSEARCH = 0, HOME = 1, INDEX = 2 };

typedef struct {
    double mech, enc_off, t_last;
    long step_off;
    int mode, search, home_found, index_found, killed, op_mode;
    double wp[3];
    int nwp, iwp;
    double speed, vel;          /* steps/s of the running move; signed steps/s in velocity mode */
    double rpm, load_vel;       /* loaded speed: rpm, or steps/s from flex_load_velocity (0 = use rpm) */
    long target, steps_rev, counts_rev, sw_fwd, sw_rev;
    double ref_param[4][16];
} Axis;

typedef struct { short ax[3]; double rpm; long pos[3]; } VSpace;

static Axis A[NAX + 1];
static VSpace VS[4];
static int inited;
static short csr = 0x20, enabled_map, home_map, hw_fwd_map, hw_rev_map, sw_fwd_map, sw_rev_map;
static short lim_pol_fwd, lim_pol_rev, home_pol, inhibit_out, bp_out;

static double now_s(void) {
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return ts.tv_sec + ts.tv_nsec * 1e-9;
}

static void init(void) {
    if (inited) return;
    inited = 1;
    for (int i = 1; i <= NAX; i++) {
        memset(&A[i], 0, sizeof A[i]);
        A[i].mech = MECH[i][4];
        A[i].enc_off = MECH[i][4];
        A[i].step_off = (long)MECH[i][4];
        A[i].steps_rev = 2000;
        A[i].counts_rev = 2000;
        A[i].sw_fwd = 0x40000000L;
        A[i].sw_rev = -0x40000000L;
        A[i].t_last = now_s();
    }
}

static int bad_axis(short a) { return a < 1 || a > NAX; }
static double R(int i) { return MECH[i][0]; }
static double H(int i) { return MECH[i][1]; }
static double F(int i) { return MECH[i][2]; }
static int fwd_limit_made(int i) { return A[i].mech >= F(i); }
static int rev_limit_made(int i) { return A[i].mech <= R(i); }
static int home_made(int i) { return A[i].mech <= H(i); }
static long position(int i) { return lround(A[i].mech) - A[i].step_off; }

static void halt(int i) {
    A[i].mode = IDLE;
    A[i].search = NOSEARCH;
}

/* one time slice of dt seconds for axis i */
static void tick(int i, double dt) {
    Axis *a = &A[i];
    double np, d, stop = NAN;
    int reached = 0;
    if (a->mode == VELOCITY) {
        np = a->mech + a->vel * dt;
        d = a->vel >= 0 ? 1 : -1;
    } else {
        double tgt = a->wp[a->iwp];
        d = tgt >= a->mech ? 1 : -1;
        np = a->mech + d * a->speed * dt;
        if ((d > 0 && np >= tgt) || (d < 0 && np <= tgt)) { np = tgt; reached = 1; }
    }
    int bit = 1 << i;
    /* switches and limits met on the way from a->mech to np */
    if (d > 0 && (hw_fwd_map & bit) && np >= F(i) && a->search != HOME) stop = fmax(a->mech, F(i));
    if (d < 0 && (hw_rev_map & bit) && np <= R(i)) stop = fmin(a->mech, R(i));
    double swf = (double)a->sw_fwd + a->step_off, swr = (double)a->sw_rev + a->step_off;
    if (d > 0 && (sw_fwd_map & bit) && np > swf && isnan(stop)) stop = fmax(a->mech, swf);
    if (d < 0 && (sw_rev_map & bit) && np < swr && isnan(stop)) stop = fmin(a->mech, swr);
    if (d < 0 && (home_map & bit) && a->search == NOSEARCH && a->mech > H(i) && np <= H(i) && isnan(stop)) stop = H(i);
    if (!isnan(stop)) {
        a->mech = stop;
        halt(i);
        return;
    }
    a->mech = np;
    if (!reached) return;
    if (++a->iwp < a->nwp) return;
    if (a->search == HOME) a->home_found = 1;
    if (a->search == INDEX) a->index_found = 1;
    halt(i);
}

static void update(int i) {
    Axis *a = &A[i];
    double t = now_s();
    while (a->mode != IDLE && a->t_last < t) {
        double dt = fmin(0.0005, t - a->t_last);
        tick(i, dt);
        a->t_last += dt;
    }
    a->t_last = t;
}

static void update_all(void) {
    init();
    for (int i = 1; i <= NAX; i++) update(i);
}

static double loaded_speed(int i) {
    Axis *a = &A[i];
    double s = a->load_vel != 0 ? fabs(a->load_vel) : fabs(a->rpm) / 60.0 * a->steps_rev;
    return s > 0 ? s : 1;
}

static void go(int i, const double *wp, int n, double speed, int search) {
    Axis *a = &A[i];
    if (!(enabled_map & (1 << i))) return;
    memcpy(a->wp, wp, n * sizeof *wp);
    a->nwp = n;
    a->iwp = 0;
    a->speed = speed;
    a->search = search;
    a->killed = 0;
    a->mode = MOVING;
    a->t_last = now_s();
}

static void start_axis(int i) {
    Axis *a = &A[i];
    update(i);
    if (a->op_mode == 2) {
        if (!(enabled_map & (1 << i))) return;
        a->vel = a->load_vel != 0 ? a->load_vel : a->rpm / 60.0 * a->steps_rev;
        a->search = NOSEARCH;
        a->killed = 0;
        a->mode = VELOCITY;
        a->t_last = now_s();
        return;
    }
    double tgt = a->op_mode == 1 ? position(i) + a->target : a->target;
    double wp = tgt + a->step_off;
    go(i, &wp, 1, loaded_speed(i), NOSEARCH);
}

static void start_home_search(int i, int reverse) {
    update(i);
    double wp[2];
    int n = 0;
    if (home_made(i)) { wp[n++] = H(i) + 200; }
    else if (!reverse) { wp[n++] = F(i); }
    wp[n++] = H(i);
    A[i].home_found = 0;
    go(i, wp, n, loaded_speed(i), HOME);
}

static void start_index_search(int i, int reverse) {
    Axis *a = &A[i];
    update(i);
    double m0 = H(i) + MECH[i][3], rev = (double)a->steps_rev;
    double k = reverse ? ceil((a->mech - 0.5 - m0) / rev) - 1 : floor((a->mech + 0.5 - m0) / rev) + 1;
    double wp = m0 + k * rev;
    a->index_found = 0;
    go(i, &wp, 1, loaded_speed(i), INDEX);
}

static short axis_status(int i) {
    Axis *a = &A[i];
    short s = 0;
    if (a->mode != IDLE) s |= 0x0001; else s |= 0x0002 | (short)0x8000;
    if (a->killed || !(enabled_map & (1 << i))) s |= 0x0004;
    if (fwd_limit_made(i) || rev_limit_made(i)) s |= 0x0010;
    if (home_made(i)) s |= 0x0020;
    if (position(i) > a->sw_fwd || position(i) < a->sw_rev) s |= 0x0040;
    if (a->home_found) s |= 0x0400;
    if (a->index_found) s |= 0x0800;
    if ((a->mode == MOVING && a->wp[a->iwp] < a->mech) || (a->mode == VELOCITY && a->vel < 0)) s |= 0x2000;
    return s;
}

static int vs_index(short vs) { return (vs >= 0x11 && vs <= 0x13) ? vs - 0x11 : -1; }

#define BOARD_CHECK() do { init(); if (boardID != BOARD_ID) return ERR_BOARD; } while (0)
#define AXIS_CHECK(a) do { if (bad_axis(a)) return ERR_AXIS; } while (0)

/* ---- board ---- */
int flex_get_motion_board_info(short boardID, int informationType, int *informationValue) {
    init();
    if (boardID != BOARD_ID) { *informationValue = 0; return ERR_BOARD; }
    switch (informationType) {
    case 1120: *informationValue = 28; break;           /* board type: PCI-7344 */
    case 3020: *informationValue = 0x07020000; break;   /* firmware version 7.2 */
    case 2060: *informationValue = 0x7200; break;       /* driver version 7.2 */
    case 1510: *informationValue = NAX; break;          /* number of axes */
    default: *informationValue = 0;
    }
    return 0;
}
int flex_clear_pu_status(short boardID) { BOARD_CHECK(); csr &= ~0x20; return 0; }
int flex_flush_rdb(short boardID) { BOARD_CHECK(); return 0; }
int flex_read_csr_rtn(short boardID, short *c) { BOARD_CHECK(); *c = csr; return 0; }
int flex_read_err_msg_rtn(short boardID, short *commandID, short *resourceID, short *errorCode) {
    BOARD_CHECK();
    *commandID = 0; *resourceID = 0; *errorCode = 0;   /* the modal error stack stays empty */
    return 0;
}
int flex_get_error_description(short descriptionType, int errorCode, short commandID, short resourceID,
                               char *charArray, int *sizeOfArray) {
    char text[96];
    if (errorCode == ERR_BOARD) snprintf(text, sizeof text, "NIMC_badBoardIDError: no motion board has this ID");
    else if (errorCode == ERR_AXIS) snprintf(text, sizeof text, "NIMC_badResourceIDOrAxisError: no such axis or resource");
    else snprintf(text, sizeof text, "NI-Motion error %d", errorCode);
    int need = (int)strlen(text);
    if (charArray != NULL && *sizeOfArray > need) memcpy(charArray, text, need + 1);
    *sizeOfArray = need;
    return 0;
}
int flex_enable_shutdown(short boardID) { BOARD_CHECK(); update_all(); for (int i = 1; i <= NAX; i++) halt(i); return 0; }
int flex_setu32(short boardID, short resource, short attr, int value) { BOARD_CHECK(); return 0; }

/* ---- configuration ---- */
int flex_config_axis(short boardID, short axis, short primaryFeedback, short secondaryFeedback,
                     short primaryOutput, short secondaryOutput) { BOARD_CHECK(); AXIS_CHECK(axis); return 0; }
int flex_config_mc_criteria(short boardID, short axis, short criteria, short deadband, short delay, short minPulse) {
    BOARD_CHECK(); AXIS_CHECK(axis); return 0;
}
int flex_config_step_mode_pol(short boardID, short axis, short modeAndPolarityMap) { BOARD_CHECK(); AXIS_CHECK(axis); return 0; }
int flex_set_stepper_loop_mode(short boardID, short axis, short loopMode) { BOARD_CHECK(); AXIS_CHECK(axis); return 0; }
int flex_configure_encoder_filter(short boardID, short axisOrEncoder, short frequency) { BOARD_CHECK(); return 0; }
int flex_enable_encoders(short boardID, short encoderMap) { BOARD_CHECK(); return 0; }
int flex_load_counts_steps_rev(short boardID, short axis, short unitType, int countsOrSteps) {
    BOARD_CHECK(); AXIS_CHECK(axis);
    if (countsOrSteps <= 0) return ERR_AXIS;
    update(axis);
    if (unitType == 0) {   /* the encoder keeps its reading: move its zero so counts stay where they were */
        double counts = (A[axis].mech - A[axis].enc_off) * A[axis].counts_rev / A[axis].steps_rev;
        A[axis].counts_rev = countsOrSteps;
        A[axis].enc_off = A[axis].mech - counts * A[axis].steps_rev / A[axis].counts_rev;
    } else {
        double counts = (A[axis].mech - A[axis].enc_off) * A[axis].counts_rev / A[axis].steps_rev;
        A[axis].steps_rev = countsOrSteps;
        A[axis].enc_off = A[axis].mech - counts * A[axis].steps_rev / A[axis].counts_rev;
    }
    return 0;
}
int flex_config_vect_spc(short boardID, short vectorSpace, short xAxis, short yAxis, short zAxis) {
    BOARD_CHECK();
    int v = vs_index(vectorSpace);
    if (v < 0) return ERR_AXIS;
    VS[v].ax[0] = xAxis; VS[v].ax[1] = yAxis; VS[v].ax[2] = zAxis;
    return 0;
}
int flex_enable_axes(short boardID, short reserved, short PIDRate, short axismap) {
    BOARD_CHECK(); update_all();
    enabled_map = axismap;
    for (int i = 1; i <= NAX; i++) if (!(axismap & (1 << i))) halt(i);
    return 0;
}
int flex_set_op_mode(short boardID, short axisorvectorspace, short operationMode) {
    BOARD_CHECK();
    if (bad_axis(axisorvectorspace)) return vs_index(axisorvectorspace) < 0 ? ERR_AXIS : 0;
    A[axisorvectorspace].op_mode = operationMode;
    return 0;
}

/* ---- limits, home, inhibits, breakpoints ---- */
int flex_enable_limits(short boardID, short limitType, short forwardLimitMap, short reverseLimitMap) {
    BOARD_CHECK(); update_all();
    if (limitType == 0) { hw_fwd_map = forwardLimitMap; hw_rev_map = reverseLimitMap; }
    else { sw_fwd_map = forwardLimitMap; sw_rev_map = reverseLimitMap; }
    return 0;
}
int flex_set_limit_polarity(short boardID, short forwardPolarityMap, short reversePolarityMap) {
    BOARD_CHECK(); lim_pol_fwd = forwardPolarityMap; lim_pol_rev = reversePolarityMap; return 0;
}
int flex_load_sw_lim_pos(short boardID, short axis, int forwardLimit, int reverseLimit, short inputVector) {
    BOARD_CHECK(); AXIS_CHECK(axis); update(axis);
    A[axis].sw_fwd = forwardLimit; A[axis].sw_rev = reverseLimit;
    return 0;
}
int flex_read_limit_status_rtn(short boardID, short limitType, short *forwardLimitStatus, short *reverseLimitStatus) {
    BOARD_CHECK(); update_all();
    short f = 0, r = 0;
    for (int i = 1; i <= NAX; i++) {
        if (limitType == 0) {
            if (fwd_limit_made(i)) f |= 1 << i;
            if (rev_limit_made(i)) r |= 1 << i;
        } else {
            if (position(i) > A[i].sw_fwd) f |= 1 << i;
            if (position(i) < A[i].sw_rev) r |= 1 << i;
        }
    }
    if (limitType == 0) { f ^= lim_pol_fwd & 0x1E; r ^= lim_pol_rev & 0x1E; }
    *forwardLimitStatus = f; *reverseLimitStatus = r;
    return 0;
}
int flex_set_home_polarity(short boardID, short homePolarityMap) { BOARD_CHECK(); home_pol = homePolarityMap; return 0; }
int flex_enable_home_inputs(short boardID, short homemap) { BOARD_CHECK(); update_all(); home_map = homemap; return 0; }
int flex_read_home_status_rtn(short boardID, short device, short *homestatus) {
    BOARD_CHECK(); update_all();
    short h = 0;
    for (int i = 1; i <= NAX; i++) if (home_made(i)) h |= 1 << i;
    *homestatus = h ^ (home_pol & 0x1E);
    return 0;
}
int flex_configure_inhibits(short boardID, short axismap, short polarityMap) { BOARD_CHECK(); return 0; }
int flex_set_inhibit_momo(short boardID, short mustOn, short mustOff) {
    BOARD_CHECK(); inhibit_out = (inhibit_out | mustOn) & ~mustOff; return 0;
}
int flex_set_bp_momo(short boardID, short axisOrEncoder, short mustOn, short mustOff) {
    BOARD_CHECK(); bp_out = (bp_out | mustOn) & ~mustOff; return 0;
}
int flex_configure_hs_capture(short boardID, short axisOrEncoder, short captureMode, short operation) { BOARD_CHECK(); return 0; }
int flex_enable_hs_capture(short boardID, short axisOrEncoder, short enable) { BOARD_CHECK(); return 0; }
int flex_read_hs_cap_status_rtn(short boardID, short axisOrEncoder, short *highSpeedCaptureStatus) {
    BOARD_CHECK(); *highSpeedCaptureStatus = 0; return 0;
}
int flex_read_cap_pos_rtn(short boardID, short axisOrEncoder, int *capturedPosition) {
    BOARD_CHECK(); AXIS_CHECK(axisOrEncoder); *capturedPosition = 0; return 0;
}

/* ---- trajectory ---- */
int flex_load_rpm(short boardID, short axisorvectorspace, double RPM, short inputVector) {
    BOARD_CHECK();
    int v = vs_index(axisorvectorspace);
    if (v >= 0) { VS[v].rpm = RPM; return 0; }
    AXIS_CHECK(axisorvectorspace);
    A[axisorvectorspace].rpm = RPM;
    A[axisorvectorspace].load_vel = 0;
    return 0;
}
int flex_load_velocity(short boardID, short axisorvectorspace, int velocity, short inputVector) {
    BOARD_CHECK();
    if (vs_index(axisorvectorspace) >= 0) return 0;
    AXIS_CHECK(axisorvectorspace);
    A[axisorvectorspace].load_vel = velocity;
    if (velocity == 0) A[axisorvectorspace].rpm = 0;
    return 0;
}
int flex_load_rpsps(short boardID, short axisorvectorspace, short accelerationType, double rpsps, short inputVector) {
    BOARD_CHECK(); return (bad_axis(axisorvectorspace) && vs_index(axisorvectorspace) < 0) ? ERR_AXIS : 0;
}
int flex_load_accel_rpsps(short boardID, short axisorvectorspace, double rpsps, short inpvect) {
    BOARD_CHECK(); return (bad_axis(axisorvectorspace) && vs_index(axisorvectorspace) < 0) ? ERR_AXIS : 0;
}
int flex_load_scurve_time(short boardID, short axisorvectorspace, short sCurveTime, short inputVector) {
    BOARD_CHECK(); return (bad_axis(axisorvectorspace) && vs_index(axisorvectorspace) < 0) ? ERR_AXIS : 0;
}
int flex_load_target_pos(short boardID, short axis, int targetPosition, short inputVector) {
    BOARD_CHECK(); AXIS_CHECK(axis); A[axis].target = targetPosition; return 0;
}
int flex_load_vs_pos(short boardID, short vectorSpace, int xPosition, int yPosition, int zPosition, short inputVector) {
    BOARD_CHECK();
    int v = vs_index(vectorSpace);
    if (v < 0) return ERR_AXIS;
    VS[v].pos[0] = xPosition; VS[v].pos[1] = yPosition; VS[v].pos[2] = zPosition;
    return 0;
}
int flex_start(short boardID, short axisorvectorspace, short axisOrVSMap) {
    BOARD_CHECK(); update_all();
    int v = vs_index(axisorvectorspace);
    if (v >= 0) {   /* straight line: every axis of the space arrives together at the space's speed */
        double d[3] = {0}, len = 0, sps = 0;
        for (int k = 0; k < 3; k++) if (!bad_axis(VS[v].ax[k])) {
            int i = VS[v].ax[k];
            d[k] = (double)VS[v].pos[k] - position(i);
            len += d[k] * d[k];
            if (sps == 0) sps = fabs(VS[v].rpm) / 60.0 * A[i].steps_rev;
        }
        len = sqrt(len);
        for (int k = 0; k < 3; k++) if (!bad_axis(VS[v].ax[k])) {
            int i = VS[v].ax[k];
            double wp = VS[v].pos[k] + A[i].step_off;
            double s = (len > 0 && sps > 0) ? sps * fabs(d[k]) / len : loaded_speed(i);
            go(i, &wp, 1, s > 0 ? s : 1, NOSEARCH);
        }
        return 0;
    }
    if (axisorvectorspace == 0) {
        for (int i = 1; i <= NAX; i++) if (axisOrVSMap & (1 << i)) start_axis(i);
        return 0;
    }
    AXIS_CHECK(axisorvectorspace);
    start_axis(axisorvectorspace);
    return 0;
}
int flex_stop_motion(short boardID, short axisorvectorspace, short stopType, short axisOrVSMap) {
    BOARD_CHECK(); update_all();
    short map = 0;
    int v = vs_index(axisorvectorspace);
    if (axisorvectorspace == 0) map = axisOrVSMap;
    else if (v >= 0) { for (int k = 0; k < 3; k++) if (!bad_axis(VS[v].ax[k])) map |= 1 << VS[v].ax[k]; }
    else { AXIS_CHECK(axisorvectorspace); map = 1 << axisorvectorspace; }
    for (int i = 1; i <= NAX; i++) if (map & (1 << i)) {
        halt(i);
        if (stopType == 2) A[i].killed = 1;
    }
    return 0;
}
int flex_reset_pos(short boardID, short axis, int position1, int position2, short inputVector) {
    BOARD_CHECK(); AXIS_CHECK(axis); update(axis);
    A[axis].step_off = lround(A[axis].mech) - position1;
    A[axis].enc_off = A[axis].mech - position1;
    return 0;
}

/* ---- reading back ---- */
int flex_read_pos_rtn(short boardID, short axis, int *pos) {
    BOARD_CHECK(); AXIS_CHECK(axis); update(axis); *pos = (int)position(axis); return 0;
}
int flex_read_encoder_rtn(short boardID, short axisOrEncoder, int *encoderCounts) {
    BOARD_CHECK(); AXIS_CHECK(axisOrEncoder); update(axisOrEncoder);
    Axis *a = &A[axisOrEncoder];
    *encoderCounts = (int)lround((a->mech - a->enc_off) * a->counts_rev / a->steps_rev);
    return 0;
}
int flex_read_axis_status_rtn(short boardID, short axis, short *axisStatus) {
    BOARD_CHECK(); AXIS_CHECK(axis); update(axis); *axisStatus = axis_status(axis); return 0;
}
int flex_read_mcs_rtn(short boardID, short *moveCompleteStatus) {
    BOARD_CHECK(); update_all();
    short m = 0;
    for (int i = 1; i <= NAX; i++) if (A[i].mode == IDLE) m |= 1 << i;
    *moveCompleteStatus = m;
    return 0;
}

/* ---- waiting ---- */
static short axes_of(short axisorvectorspace, short map) {
    int v = vs_index(axisorvectorspace);
    short m = 0;
    if (axisorvectorspace == 0) return map;
    if (v >= 0) { for (int k = 0; k < 3; k++) if (!bad_axis(VS[v].ax[k])) m |= 1 << VS[v].ax[k]; return m; }
    return bad_axis(axisorvectorspace) ? 0 : 1 << axisorvectorspace;
}
static int all_idle(short m) {
    for (int i = 1; i <= NAX; i++) if ((m & (1 << i)) && A[i].mode != IDLE) return 0;
    return 1;
}
static void wait_idle(short m, int timeout_ms) {
    double end = now_s() + timeout_ms / 1000.0;
    struct timespec ms = {0, 1000000};
    update_all();
    while (!all_idle(m) && now_s() < end) {
        nanosleep(&ms, NULL);
        update_all();
    }
}
int flex_wait_for_move_complete(short boardID, short axisorvectorspace, short axisOrVSMap, int timeout,
                                int pollInterval, short *moveComplete) {
    BOARD_CHECK();
    short m = axes_of(axisorvectorspace, axisOrVSMap);
    wait_idle(m, timeout);
    *moveComplete = all_idle(m) ? 1 : 0;
    return 0;
}

/* ---- reference searches ---- */
int flex_load_reference_parameter(short boardID, short axis, short findType, short attr, double value) {
    BOARD_CHECK(); AXIS_CHECK(axis);
    if (findType >= 0 && findType < 4 && attr >= 0 && attr < 16) A[axis].ref_param[findType][attr] = value;
    return 0;
}
int flex_find_reference(short boardID, short axisorvectorspace, short axisOrVSMap, short findType) {
    BOARD_CHECK(); AXIS_CHECK(axisorvectorspace);
    if (findType == 0) start_home_search(axisorvectorspace, A[axisorvectorspace].ref_param[0][0] != 0);
    else if (findType == 1) start_index_search(axisorvectorspace, A[axisorvectorspace].ref_param[1][0] != 0);
    return 0;
}
int flex_find_home(short boardID, short axis, short directionMap) {
    BOARD_CHECK(); AXIS_CHECK(axis); start_home_search(axis, (directionMap & 2) != 0); return 0;
}
int flex_find_index(short boardID, short axis, short direction, short offset) {
    BOARD_CHECK(); AXIS_CHECK(axis); start_index_search(axis, direction != 0); return 0;
}
int flex_wait_reference(short boardID, short axisorvectorspace, short axisOrVSMap, int timeout, int pollingInterval,
                        short *found) {
    BOARD_CHECK();
    short m = axes_of(axisorvectorspace, axisOrVSMap);
    int kind[NAX + 1];
    for (int i = 1; i <= NAX; i++) kind[i] = A[i].search;
    wait_idle(m, timeout);
    short f = all_idle(m) ? 1 : 0;
    for (int i = 1; i <= NAX; i++) if (m & (1 << i)) {
        if (kind[i] == HOME && !A[i].home_found) f = 0;
        if (kind[i] == INDEX && !A[i].index_found) f = 0;
    }
    *found = f;
    return 0;
}
