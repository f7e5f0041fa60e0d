/*
 * Builds vertex and fragment shader source by replacing placeholder tokens in resource templates
 * according to lighting, shadow, multicolor and texture flags, then feeds per-draw uniforms to the
 * compiled program. ApplyParameters copies the flags and restores the templates, ComposeStrings
 * performs the substitutions and records the light count, and SetParameters with
 * SetParametersForShadow read that count to size the uniform arrays they upload. Because each
 * replacement consumes its placeholder, composing has to start from freshly reset code strings,
 * which is why ApplyParameters and Recreate both call ResetCodeStrings.
 */
using System;
using devDept.Geometry;
using devDept.Graphics;
using OpenGL;

internal class LightingShader : GLShader
{
    /// <summary>
    /// These match the OpenGL enum values for the 1D and 2D texture targets and are passed straight
    /// to gl.Disable in Disable.
    /// </summary>
    private const int GL_TEXTURE_1D = 0x0DE0;
    private const int GL_TEXTURE_2D = 0x0DE1;

    /// <summary>
    /// Set from lights.Length during ComposeStrings; SetParameters and SetParametersForShadow use
    /// it as the element count of every per-light uniform array, so they rely on code composed for
    /// the same light list.
    /// </summary>
    private int lightCount;
    protected internal bool colorsModulatedByIntensity;
    protected internal bool lightingEnabled;
    private multiColorType multiColorMode;
    protected bool realisticShadows;
    protected internal bool alphaMap;
    protected internal bool texture1D;
    protected bool texture2D;
    protected internal textureEnvironmentType textureEnvironment;
    /// <summary>
    /// Inserted into the vertex code by ComposeShadowCode; it is protected, so a subclass can
    /// change the name before composing.
    /// </summary>
    protected string shadowVaryingName = ResourceText.eaj(1921736066);

    /// <summary>
    /// Copies the flags from parameters and restores the code templates, leaving the shader ready
    /// to compose.
    /// </summary>
    public LightingShader(ShaderParameters parameters) {
		this.ApplyParameters(parameters);
	}

	/// <summary>
	/// Leaves every flag false and multiColorMode at its enum default until ApplyParameters runs.
	/// </summary>
	public LightingShader()
    {
	}

	/// <summary>
	/// The order matters: the previous program is disposed, the templates are restored so their
	/// placeholders exist again, and only then is the shader built with the new quality, background
	/// and lights.
	/// </summary>
	public void Recreate(realisticShadowQualityType quality, BackgroundSettings background, LightSettings[] lights)
    {
		this.Dispose();
		this.ResetCodeStrings();
		this.Create(quality, background, lights);
	}

	/// <summary>
	/// Gets the number of active lights
	/// </summary>
	public int GetLightCount()
    {
		return this.lightCount;
	}

	internal void SetLightCount(int count) {
		this.lightCount = count;
	}

	/// <summary>
	/// realisticShadows becomes true only for ShadowMode Realistic; any other shadow mode composes
	/// the non-shadow path. Because the templates are restored here, a flag change takes effect the
	/// next time the code is composed.
	/// </summary>
	public virtual void ApplyParameters(ShaderParameters parameters)
    {
	    this.lightingEnabled = parameters.Lighting;
	    this.multiColorMode = parameters.MulticolorMode;
	    this.realisticShadows = parameters.ShadowMode == shadowType.Realistic;
	    this.colorsModulatedByIntensity = parameters.ColorsModulatedByIntensity;
	    this.alphaMap = parameters.AlphaMap;
	    this.texture1D = parameters.Texture1D;
	    this.textureEnvironment = parameters.TextureEnvironment;
		this.ResetCodeStrings();
	}

	internal override bool __nbaf7bcef35f2509c43970ee8()
    {
		// True only when lighting and realistic shadows are both on; SetParameters uses it to
		// decide whether to upload the extra matrix.
		return (this.lightingEnabled) && (this.realisticShadows);
	}

	/// <summary>
	/// Restores both code strings to the unmodified templates, bringing back every placeholder an
	/// earlier ComposeStrings replaced.
	/// </summary>
	protected void ResetCodeStrings()
    {
		this.vertexCode = ResourceText.eaj(1921736014);
		this.fragmentCode = ResourceText.eaj(1921729405);
	}

	public void SetShadowQuality(realisticShadowQualityType quality)
	{
	}

	/// <summary>
	/// string.Replace substitutes every occurrence and returns the input unchanged when oldValue is
	/// absent, so once a placeholder has been consumed, any later replacement of the same token
	/// does nothing.
	/// </summary>
	protected static void ReplaceInCode(ref string code, string oldValue, string newValue)
	{
		code = code.Replace(oldValue, newValue);
	}

	/// <summary>
	/// Same substitution as ReplaceInCode; ComposeShadowCode uses it to write the receiver count
	/// into every place the token appears in the matrix snippet.
	/// </summary>
	protected static void ReplaceAllInCode(ref string code, string oldValue, string newValue)
	{
		code = code.Replace(oldValue, newValue);
	}

	/// <summary>
	/// Takes lights.Length as the light count and writes it into the same declaration token of both
	/// shaders; for example, three lights give the prefix resource, then 3, then the suffix
	/// resource, concatenated.
	/// </summary>
	protected override void ComposeStrings(realisticShadowQualityType quality, BackgroundSettings background, LightSettings[] lights)
	{
		this.SetLightCount(lights.Length);
		ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921728905), string.Concat(ResourceText.eaj(1921728879), this.GetLightCount(), ResourceText.eaj(1921728845)));
		ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921728905), string.Concat(ResourceText.eaj(1921728879), this.GetLightCount(), ResourceText.eaj(1921728845)));

        // Runs before the lighting branch, so when intensity modulation is on it claims the vertex
        // placeholder that the later multicolor or no-lighting replacements would otherwise fill.
        if (this.colorsModulatedByIntensity)
        {
            ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921728837), ResourceText.eaj(1921728801));
			ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921730294), ResourceText.eaj(1921730260));
		}

		// s is a separate snippet that is built up first and then inserted whole into the fragment
		// code, so its own placeholders must be resolved before that insertion.
		string s = ResourceText.eaj(1921730206);
		if (this.lightingEnabled)
        {
            ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921729926), ResourceText.eaj(1921729895));
            ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921731320), ResourceText.eaj(1921731289));
            // The shadow and non-shadow variants fill the same placeholder in s with different
            // snippets.
            if (this.realisticShadows)
            {
                ReplaceInCode(ref s, ResourceText.eaj(1921731152), ResourceText.eaj(1921731120));
            }
            else
            {
                ReplaceInCode(ref s, ResourceText.eaj(1921731152), ResourceText.eaj(1921731518));
            }

            // These three placeholders in s are filled only when there is at least one light; with
            // zero lights s keeps them unchanged.
            if (this.GetLightCount() > 0)
            {
                ReplaceInCode(ref s, ResourceText.eaj(1921731473), ResourceText.eaj(1921731441));
                ReplaceInCode(ref s, ResourceText.eaj(1921730943), ResourceText.eaj(1921730912));
                ReplaceInCode(ref s, ResourceText.eaj(1921730873), ResourceText.eaj(1921730842));
            }

            // From this point on, edits to s no longer reach the shader, because its finished text
            // has been copied into the fragment code.
            ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921730294), s);
			if (this.GetLightCount() > 0)
			{
				// The common color block gets one substitution of its own before it replaces its
				// placeholder in the fragment code.
				var color_common_computation = ResourceText.eaj(1921732542);
				ReplaceInCode(ref color_common_computation, ResourceText.eaj(1921731852), ResourceText.eaj(1921757935));
				ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921758854), color_common_computation);

                // Each mode fills the two shared placeholders differently. FEM also clears a third
                // one and, without realistic shadows, fills another placeholder first and uses its
                // own variant for the first shared one. A value with no case leaves all of them
                // unchanged.
                switch (this.multiColorMode)
                {
                    case multiColorType.Off:
                        ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921758825), ResourceText.eaj(1921758799));
                        ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921758732), ResourceText.eaj(1921759213));
                        break;

                    case multiColorType.On:
                        ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921758825), ResourceText.eaj(1921759054));
                        ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921758732), ResourceText.eaj(1921758429));
                        break;

                    case multiColorType.FEM:
                        if (!this.realisticShadows)
                        {
                            ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921758703), ResourceText.eaj(1921758667));
                            ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921758825), ResourceText.eaj(1921758611));
                        }
                        ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921758732), ResourceText.eaj(1921758429));
                        ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921758553), string.Empty);
                        break;
                }
            }

            // Applies the same token and snippet pair that was already applied to the vertex code.
            ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921729926), ResourceText.eaj(1921729895));
            if (this.GetLightCount() > 0)
            {
                if (!this.realisticShadows)
                {
                    if (this.multiColorMode == multiColorType.FEM)
                    {
                        ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921758531), ResourceText.eaj(1921758496));
                    }

                    // In FEM mode the switch above already replaced this token with an empty
                    // string, so this line changes the code only in the Off and On modes.
                    ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921758553), ResourceText.eaj(1921759863));

                    // Appends one fragment per light, capped at eight: three lights concatenate
                    // the first three resources, while ten lights still stop after the eighth.
                    var calculationsLightsOff = string.Empty;
                    if (this.GetLightCount() > 0)
                    {
                        calculationsLightsOff = ResourceText.eaj(1921759810);
                    }

                    if (this.GetLightCount() > 1)
                    {
                        calculationsLightsOff += ResourceText.eaj(1921760221);
                    }

                    if (this.GetLightCount() > 2)
                    {
                        calculationsLightsOff += ResourceText.eaj(1921760124);
                    }

                    if (this.GetLightCount() > 3)
                    {
                        calculationsLightsOff += ResourceText.eaj(1921760027);
                    }

                    if (this.GetLightCount() > 4)
                    {
                        calculationsLightsOff += ResourceText.eaj(1921759418);
                    }

                    if (this.GetLightCount() > 5)
                    {
                        calculationsLightsOff += ResourceText.eaj(1921759321);
                    }

                    if (this.GetLightCount() > 6)
                    {
                        calculationsLightsOff += ResourceText.eaj(1921759736);
                    }

                    if (this.GetLightCount() > 7)
                    {
                        calculationsLightsOff += ResourceText.eaj(1921759639);
                    }

                    // ComposeShadowCode fills this same placeholder in the shadow branch, so
                    // exactly one of the two branches decides its content.
                    ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921759542), calculationsLightsOff);

                    ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921759519), ResourceText.eaj(1921759497));
                }
                else
                {
                    // The shadow code is composed before the shared token below is replaced, and
                    // FEM mode gets one extra substitution afterwards.
                    this.ComposeShadowCode(quality, lights);
                    ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921759519), ResourceText.eaj(1921760936));
                    if (this.multiColorMode == multiColorType.FEM)
                    {
                        ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921761213), ResourceText.eaj(1921761172));
                    }
                }
            }

            // Multicolor modes fill the vertex placeholder here only if intensity modulation did
            // not already consume it; with multicolor off, the fragment color token depends on
            // whether 1D or 2D texturing is on.
            if (this.multiColorMode != multiColorType.Off)
            {
                ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921730294), ResourceText.eaj(1921760501));
                ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921760461), ResourceText.eaj(1921760437));
            }
            else
            {
                if (this.texture2D || this.texture1D)
                {
                    ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921760461), ResourceText.eaj(1921760312));
                }
                else
                {
                    ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921760461), ResourceText.eaj(1921760260));
                }
            }
        }
        else
        {
            // Without lighting, both shaders get their color placeholders filled directly, and no
            // light, shadow or multicolor code is inserted.
            ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921730294), ResourceText.eaj(1921760501));
			ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921730294), ResourceText.eaj(1921760721));
        }

        // 1D texturing takes precedence: when both texture flags are set, only the 1D snippets are
        // inserted.
        if (this.texture1D)
        {
            ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921760680), ResourceText.eaj(1921760650));
            ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921760616), ResourceText.eaj(1921760585));
        }
        else if (this.texture2D)
        {
            ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921760680), ResourceText.eaj(1921760544));
            ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921760616), ResourceText.eaj(1921753855));
        }

        // This last substitution runs for every configuration.
        ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921753813), ResourceText.eaj(1921753784));
    }

	/// <summary>
	/// Chooses a selector snippet from the receiver count returned by ShadowMapData.oun. Counts 1
	/// and 2 have their own snippets, and every other value, including 0, uses the default one. The
	/// result fills the receivers declaration and the light-calculation placeholder that the
	/// non-shadow path fills otherwise.
	/// </summary>
	private void ComposeShadowCode(realisticShadowQualityType quality, LightSettings[] lights)
    {
        var numberOfReceivers = ShadowMapData.oun(quality, lights);
		string glslSelector;
		switch (numberOfReceivers)
		{
			case 1:
				glslSelector = ResourceText.eaj(1921753727);
				break;
			case 2:
				glslSelector = ResourceText.eaj(1921753681);
				break;
			default:
				glslSelector = ResourceText.eaj(1921754072);
				break;
		}

		string receiversDeclaration = ResourceText.eaj(1921753932);
		ReplaceInCode(ref receiversDeclaration, ResourceText.eaj(1921755134), glslSelector);

		ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921755100), receiversDeclaration);

		ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921759542), ResourceText.eaj(1921755079));

		if (this.lightingEnabled)
		{
            ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921754336), this.shadowVaryingName);
            var codeMatrixEnvironmentToWorld = ResourceText.eaj(1921754306);
            // The receiver count is written with the invariant culture, so the shader text never
            // depends on the user's number formatting; every occurrence of the token is replaced.
            ReplaceAllInCode(ref codeMatrixEnvironmentToWorld, ResourceText.eaj(1921754251), numberOfReceivers.ToString(System.Globalization.CultureInfo.InvariantCulture));
			var codeVaryingReceivers = ResourceText.eaj(1921754232);
            ReplaceInCode(ref codeVaryingReceivers, ResourceText.eaj(1921754376), codeMatrixEnvironmentToWorld);
            ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921755885), codeVaryingReceivers);
            ReplaceInCode(ref this.vertexCode, ResourceText.eaj(1921755856), ResourceText.eaj(1921755826));
            ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921755885), ResourceText.eaj(1921755983));
            ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921754376), codeMatrixEnvironmentToWorld);
            ReplaceInCode(ref this.fragmentCode, ResourceText.eaj(1921755200), ResourceText.eaj(1921755176));
        }
	}

    /// <summary>
    /// Flags reach GLSL through integer uniforms, so true maps to 1 and false to 0.
    /// </summary>
    protected static int BoolToInt(bool value)
    {
		return value ? 1 : 0;
	}

	/// <summary>
	/// After the base class disables the program, the 1D and 2D targets are switched off on both
	/// the environment and base texture units, and the active unit is left on Base.
	/// </summary>
	public override void Disable(RenderContextBase context)
    {
		base.Disable(context);

		// Try to compensate all the active GL-attributes that may have been changed by the shader: Therefore simply reset them to the standard-values

		context.SetActiveTexture(TextureBase.textureUnitType.Environment);
		gl.Disable(GL_TEXTURE_1D);
		gl.Disable(GL_TEXTURE_2D);

		context.SetActiveTexture(TextureBase.textureUnitType.Base);
		gl.Disable(GL_TEXTURE_1D);
		gl.Disable(GL_TEXTURE_2D);
	}

	/// <summary>
	/// Throws InvalidCastException unless data is a ShaderParameters. The program is enabled first
	/// because the uniform calls below apply to whichever program is current.
	/// </summary>
	public override void SetParameters(object data)
    {
		var s = (ShaderParameters)data;
		var context = s.renderContext;

		this.Enable(context);

		_ = context.osd;

	    if (this.lightingEnabled)
        {
            var loc = this.GetUniformLocation(ResourceText.eaj(1921756772));
            gl.Uniform1i(loc, BoolToInt(s.Backface.ColorMethod == backfaceColorMethodType.SingleColor));

            if (this.multiColorMode != multiColorType.Off)
            {
                // The backface color uniform is uploaded only when at least one light was
                // composed.
                if (this.GetLightCount() > 0)
                {
                    loc = this.GetUniformLocation(ResourceText.eaj(1921756744));
                    gl.Uniform4fv(loc, 1, devDept.Geometry.Utility.ColorToFloatArray(s.Backface.Color));
                }

                loc = this.GetUniformLocation(ResourceText.eaj(1921756724));
                gl.Uniform1i(loc, BoolToInt(s.UseColorForAmbientAndDiffuse));
            }
        }

        if (this.lightingEnabled && !this.realisticShadows)
        {
            // Holds one entry per composed light, read from context.ActiveLights by index, so that
            // array must hold at least GetLightCount() entries.
            var lightsOffArray = new int[this.GetLightCount()];
            for (var i = 0; i < this.GetLightCount(); i++)
            {
                lightsOffArray[i] = BoolToInt(context.ActiveLights[i].Active);
            }

            var loc = this.GetUniformLocation(ResourceText.eaj(1921756689));
            gl.Uniform1iv(loc, this.GetLightCount(), lightsOffArray);
        }


        // When this holds, the matrix uploaded comes from s.BlockRefTansformMatrix.
        if (this.__nbaf7bcef35f2509c43970ee8())
        {
            this.ops();
            gl.UniformMatrix4fvARB(this.opo, 1, false, s.BlockRefTansformMatrix);
        }

		if (this.realisticShadows && this.lightingEnabled)
		{
            var yieldShadowArray = new int[this.GetLightCount()];
            var activeLights = context.ActiveLights;
            for (var i = 0; i < activeLights.Length; i++)
            {
                yieldShadowArray[i] = BoolToInt(activeLights[i].YieldShadow);
            }

            var loc = this.GetUniformLocation(ResourceText.eaj(1921743262));
            gl.Uniform1iv(loc, this.GetLightCount(), yieldShadowArray);

            loc = this.GetUniformLocation(ResourceText.eaj(1921757181));
            gl.Uniform1i(loc, 3);
            // SetParametersForShadow uploads the lights-off and yield-shadow uniforms again, so
            // the values the shader ends up with for those names are the ones it writes.
            this.SetParametersForShadow(s);

            var cameraPlanes = s.renderContext.frustumData.SplitPositions;

            loc = this.GetUniformLocation(ResourceText.eaj(1921757165));
            // The first four split positions are negated and packed into one vec4, so
            // SplitPositions needs at least four entries.
            gl.Uniform4f(loc, (float)-cameraPlanes[0], (float)-cameraPlanes[1], (float)-cameraPlanes[2], (float)-cameraPlanes[3]);

			loc = this.GetUniformLocation(ResourceText.eaj(1921757147));
			gl.Uniform2fv(loc, 1, s.ShadowTextureScale);

			// Taken per component index, the two vectors give the offset pairs (0, 0), (0.5, 0),
			// (0.5, 0.5) and (0, 0.5).
			float[] texturePos0 = { 0.0f, 0.5f, 0.5f, 0.0f };
			float[] texturePos1 = { 0.0f, 0.0f, 0.5f, 0.5f };

			loc = this.GetUniformLocation(ResourceText.eaj(1921757122));
			gl.Uniform4fv(loc, 1, texturePos0);

			loc = this.GetUniformLocation(ResourceText.eaj(1921757092));
			gl.Uniform4fv(loc, 1, texturePos1);

			loc = this.GetUniformLocation(ResourceText.eaj(1921757062));
			gl.Uniform1f(loc, s.ShadowAmbientFactor);
		}
	}

	/// <summary>
	/// Does nothing unless realistic shadows are on. When LightWithShadow is negative, no matrices
	/// are uploaded and the yield-shadow array is all zeros; otherwise that index, which must be
	/// below eight, is set to 1.
	/// </summary>
	public override void SetParametersForShadow(object data)
    {
		if (!this.realisticShadows)
		{
			return;
		}

		var parameters = (ShaderParameters)data;

		// Holds NumberOfSplits 4x4 matrices back to back, 16 floats each.
		float[] matrices = new float[parameters.NumberOfSplits * 16];

		var x = 0;
		int[] lightsWithShadow = new int[8];

		if (parameters.LightWithShadow >= 0)
		{
			lightsWithShadow[parameters.LightWithShadow] = 1;
			for (var i = 0; i < parameters.NumberOfSplits; i++)
			{
				var matrix = parameters.oud.ouk[i];
				// A missing matrix still advances x by 16, leaving zeros in its slot so later
				// splits keep their positions: with four splits and split 1 null, floats 16 to 31
				// stay zero and split 2 starts at 32.
				if (matrix == null)
				{
                    x += 16;
					continue;
				}

				for (var j = 0; j < 16; j++)
					matrices[x++] = matrix[j];
			}

            var loc = this.GetUniformLocation(ResourceText.eaj(1921757036));
            gl.UniformMatrix4fvARB(loc, parameters.NumberOfSplits, false, matrices);
		}

		var locLightsOff = this.GetUniformLocation(ResourceText.eaj(1921756689));
		// The lights-off values come straight from parameters.LightsEnabled, with GetLightCount()
		// as the count.
		gl.Uniform1iv(locLightsOff, this.GetLightCount(), parameters.LightsEnabled);

		var locYieldShadow = this.GetUniformLocation(ResourceText.eaj(1921743262));
		gl.Uniform1iv(locYieldShadow, this.GetLightCount(), lightsWithShadow);

		var locFirstPass = this.GetUniformLocation(ResourceText.eaj(1921757016));
	    // FirstPass is sent as 1 or 0.
	    gl.Uniform1i(locFirstPass, parameters.FirstPass ? 1 : 0);
	}
}
