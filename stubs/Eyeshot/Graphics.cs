// Stand-in for devDept.Graphics (Eyeshot's rendering settings and materials), written from what the parts call.
using System.Drawing;

namespace devDept.Graphics
{
    public enum projectionType { Perspective, Orthographic }
    public enum depthStencilStateType { None = 0, DepthTestLessEqual = 1 }
    public enum backgroundStyleType { Solid, LinearGradient, CubicGradient, Image }
    public enum colorThemeType { Default, Auto }
    public enum silhouettesDrawingType { Never = 0, LastFrame = 1, Always = 2 }
    public enum shadowType { None, SimpleShadowMap }
    public enum textureFilteringFunctionType { Nearest = 0, Linear = 1, NearestMipmapNearest = 2, LinearMipmapLinear = 3 }

    /// <summary>A named material: colours and an optional texture image.</summary>
    public class Material
    {
        public string Name; public Image TextureImage; public Color Diffuse = Color.Gray, Ambient = Color.Gray, Specular = Color.White, Emission = Color.Black;
        public float Shininess; public float Transparency;
        public textureFilteringFunctionType MinifyingFunction = textureFilteringFunctionType.LinearMipmapLinear;
        public Material(string name) { Name = name; }
        public Material(string name, Image texture) : this(name) { TextureImage = texture; }
        public Material(string name, Color ambient, Color diffuse, Color specular, float shininess, float transparency) : this(name)
        { Ambient = ambient; Diffuse = diffuse; Specular = specular; Shininess = shininess; Transparency = transparency; }
    }
}

namespace devDept.Graphics
{
    public enum lightType { Directional, Point, Spot }

    /// <summary>One of the scene's lights; the plain wireframe drawing keeps it without shading.</summary>
    public class LightSettings
    {
        public lightType Type = lightType.Directional;
        public Color Color = Color.White, Specular = Color.White;
        public devDept.Geometry.Point3D Position = new devDept.Geometry.Point3D(0, 0, 0);
        public devDept.Geometry.Vector3D Direction = new devDept.Geometry.Vector3D(0, 0, -1);
        public bool YieldShadow, Active, Stationary;
        public double SpotExponent, SpotHalfAngle = System.Math.PI / 4, ConstantAttenuation = 1, LinearAttenuation, QuadraticAttenuation;
    }
}
