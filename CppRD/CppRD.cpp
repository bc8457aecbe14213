// CppRD: simRD's native reaction-diffusion engine. frmMain calls these entry points through
// DllImport("CppRD.dll"); Mono finds it as libCppRD.so in the program's folder.
//
// Model, per cell: F = a*u + b*v + c held within 0 and U.synMax, G likewise for V, and
//   du/dt = F - U.e*u + U.D*lap(u),   dv/dt = G - V.e*v + V.D*lap(v),
// stepped with explicit Euler; lap is the 5-point (2D) or 3-point (1D) difference over dx*dx
// with periodic edges.
#include <algorithm>
#include <cmath>
#include <cstdlib>
#include <vector>

// Same fields, order and types as frmMain's Element and Parameter structures.
struct Element {
    double a, b, c, synMax, e, D, Max;
    int RNDmin, RNDmax;
    unsigned char RR, GG, BB;
};

struct Parameter {
    double dt, dx;
    int Xmax, Ymax, Interval, Dimension, PenWidth;
    Element U, V;
};

namespace {
const int Line = 150;  // the fixed 1D width in frmMain
const int Half = 75;   // DrawResult gives each species a 75-pixel half in 1D

int W = 0, H = 0;
std::vector<double> u2, v2, u1, v1, lu, lv;
std::vector<unsigned char> viewR, viewG, viewB;
std::vector<int> lengthU, lengthV;

double Clamp(double x, double lo, double hi) { return std::min(std::max(x, lo), hi); }

double Random(const Element& s) {
    double lo = s.RNDmin / 100.0 * s.Max, hi = s.RNDmax / 100.0 * s.Max;
    return lo + (hi - lo) * (std::rand() / (double)RAND_MAX);
}

void Randomize(const Parameter& p, std::vector<double>& u, std::vector<double>& v) {
    for (size_t i = 0; i < u.size(); i++) {
        u[i] = Random(p.U);
        v[i] = Random(p.V);
    }
}

// One Euler step of both species on a w x h grid (h = 1 for the line).
void Step(const Parameter& p, std::vector<double>& u, std::vector<double>& v, int w, int h) {
    double k = 1.0 / (p.dx * p.dx);
    for (int y = 0; y < h; y++) {
        for (int x = 0; x < w; x++) {
            int i = y * w + x;
            int l = y * w + (x + w - 1) % w, r = y * w + (x + 1) % w;
            double lapU = u[l] + u[r] - 2 * u[i], lapV = v[l] + v[r] - 2 * v[i];
            if (h > 1) {
                int up = ((y + h - 1) % h) * w + x, dn = ((y + 1) % h) * w + x;
                lapU += u[up] + u[dn] - 2 * u[i];
                lapV += v[up] + v[dn] - 2 * v[i];
            }
            lu[i] = lapU * k;
            lv[i] = lapV * k;
        }
    }
    for (size_t i = 0; i < u.size(); i++) {
        double F = Clamp(p.U.a * u[i] + p.U.b * v[i] + p.U.c, 0, p.U.synMax);
        double G = Clamp(p.V.a * u[i] + p.V.b * v[i] + p.V.c, 0, p.V.synMax);
        double du = F - p.U.e * u[i] + p.U.D * lu[i];
        double dv = G - p.V.e * v[i] + p.V.D * lv[i];
        u[i] += p.dt * du;
        v[i] += p.dt * dv;
    }
}

void Run(const Parameter& p, std::vector<double>& u, std::vector<double>& v, int w, int h) {
    lu.resize(u.size());
    lv.resize(u.size());
    for (int n = 0; n < p.Interval * 2; n++) Step(p, u, v, w, h);
}
}  // namespace

extern "C" {

void Initialize(Parameter p) {
    W = p.Xmax;
    H = p.Ymax;
    u2.assign(W * H, 0);
    v2.assign(W * H, 0);
    u1.assign(Line, 0);
    v1.assign(Line, 0);
    viewR.assign(W * H, 0);
    viewG.assign(W * H, 0);
    viewB.assign(W * H, 0);
    lengthU.assign(Line, 0);
    lengthV.assign(Line, 0);
}

void Delete() {
    W = H = 0;
    for (auto* b : {&u2, &v2, &u1, &v1, &lu, &lv}) std::vector<double>().swap(*b);
    for (auto* b : {&viewR, &viewG, &viewB}) std::vector<unsigned char>().swap(*b);
    for (auto* b : {&lengthU, &lengthV}) std::vector<int>().swap(*b);
}

void SetInit(Parameter p) { Randomize(p, u2, v2); }
void SetInit1(Parameter p) { Randomize(p, u1, v1); }

void SetZero() {
    std::fill(u2.begin(), u2.end(), 0);
    std::fill(v2.begin(), v2.end(), 0);
}

void SetZero1() {
    std::fill(u1.begin(), u1.end(), 0);
    std::fill(v1.begin(), v1.end(), 0);
}

void SetValueU(int X, int Y, double value) { u2[Y * W + X] = value; }
void SetValueV(int X, int Y, double value) { v2[Y * W + X] = value; }
void SetValueU1(int X, double value) { u1[X] = value; }
void SetValueV1(int X, double value) { v1[X] = value; }

void RD(Parameter p) { Run(p, u2, v2, W, H); }
void RD1(Parameter p) { Run(p, u1, v1, Line, 1); }

void SetLength(Parameter p) {
    for (int i = 0; i < Line; i++) {
        lengthU[i] = (int)Clamp(u1[i] / p.U.Max * Half, 0, Half);
        lengthV[i] = (int)Clamp(v1[i] / p.V.Max * Half, 0, Half);
    }
}

int* GetLengthU() { return lengthU.data(); }
int* GetLengthV() { return lengthV.data(); }

// Each channel mixes the two species colours, weighted by u / U.Max and v / V.Max, and rounds
// as the preview in frmMain's DrawInputUV does.
void SetView(Parameter p) {
    for (int i = 0; i < W * H; i++) {
        double wu = u2[i] / p.U.Max, wv = v2[i] / p.V.Max;
        viewR[i] = (unsigned char)std::lround(Clamp(p.U.RR * wu + p.V.RR * wv, 0, 255));
        viewG[i] = (unsigned char)std::lround(Clamp(p.U.GG * wu + p.V.GG * wv, 0, 255));
        viewB[i] = (unsigned char)std::lround(Clamp(p.U.BB * wu + p.V.BB * wv, 0, 255));
    }
}

unsigned char* GetViewR() { return viewR.data(); }
unsigned char* GetViewG() { return viewG.data(); }
unsigned char* GetViewB() { return viewB.data(); }
}
